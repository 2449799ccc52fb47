/*
 * Checks CLicenseMgr's job lifetime and a refused check-out by reading its private fields through
 * reflection.
 */
using System;
using System.Reflection;
using Lorvelio.Licensing;
using Xunit;

public class LicenseMgrTests
{
    /// <summary>
    /// m_lm_job holds a native pointer, so reflection returns it boxed and Pointer.Unbox turns it
    /// back into an address to compare with null.
    /// </summary>
    static unsafe bool HoldsJob(CLicenseMgr manager) =>
        Pointer.Unbox(typeof(CLicenseMgr).GetField("m_lm_job", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(manager)) != null;

    [Fact]
    public void JobIsOpenedByTheConstructorAndFreedOnceByCloseJob()
    {
        var manager = new CLicenseMgr();
        Assert.True(HoldsJob(manager));
        manager.CloseJob();
        Assert.False(HoldsJob(manager));
        // A second CloseJob must leave the field null and not throw.
        manager.CloseJob();
        Assert.False(HoldsJob(manager));
    }

    [Fact]
    public void RefusedCheckOutThrowsTheClassErrorWithTheLibraryText()
    {
        var manager = new CLicenseMgr();
        try
        {
            var refusal = Assert.Throws<ApplicationException>(() => manager.CheckOut("MILLING", "2.0"));
            Assert.StartsWith("E01080011002 Failed to check out MILLING - ", refusal.Message);
            Assert.Contains("feature MILLING, version 2.0 refused", refusal.Message);
            // CheckOut sets the flag only after a zero status, so a refusal leaves it false.
            Assert.False((bool)typeof(CLicenseMgr).GetField("m_blnCheckOut", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(manager));
        }
        finally
        {
            manager.CloseJob();
        }
    }
}
