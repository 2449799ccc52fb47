// A host of the statistics plug-in: composes it through MEF, gets it as IRemoteControl and
// prints what connecting and one data call return.
using System;
using System.ComponentModel.Composition.Hosting;
using Statistics.Interface;

using var catalog = new DirectoryCatalog(AppContext.BaseDirectory, "Statistics.Weldetro.dll");
using var container = new CompositionContainer(catalog);
IRemoteControl plugin = container.GetExportedValue<IRemoteControl>();
Console.WriteLine($"plug-in: {plugin.GetType().FullName}");
Console.WriteLine($"ClientConnet: {plugin.ClientConnet()}");
Console.WriteLine($"AddDataSet: {plugin.AddDataSet(new byte[] { 1, 2, 3 })}");
