// A caller of the licence manager: opens a job, tries to check out the feature named on the
// command line, prints the answer and closes the job.
using System;
using Lorvelio.Licensing;

string feature = args.Length > 0 ? args[0] : "FEATURE";
string label = args.Length > 1 ? args[1] : "1.0";
var manager = new CLicenseMgr();
try
{
    manager.CheckOut(feature, label);
    Console.WriteLine($"{feature} checked out");
}
catch (ApplicationException refusal)
{
    Console.WriteLine(refusal.Message);
}
finally
{
    manager.CloseJob();
}
