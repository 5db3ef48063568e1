/*
 * Checks PublishCenterAutomation on a machine where the application cannot be started: creation
 * must throw a plain Exception, and task calls made without a started application must not throw,
 * with ClosePublishCenterApp returning false.
 */
using System;
using System.IO;
using Automation;
using Xunit;

public class PublishCenterAutomationTests
{
    [Fact]
    public void CreatePublishCenterApplicationThrowsWhereTheProgIdIsNotRegistered()
    {
        // Assert.Throws requires the exact type Exception, so a derived exception type would fail
        // this test.
        var e = Assert.Throws<Exception>(() => new PublishCenterAutomation().CreatePublishCenterApplication());
        Assert.StartsWith("Failed to create PublishCenter application.", e.Message);
    }

    [Fact]
    public void CallsBeforeTheApplicationStartsDoNothing()
    {
        var automation = new PublishCenterAutomation();
        // A real temporary file gives AddDrawing an existing path; it is deleted at the end.
        string file = Path.GetTempFileName();
        automation.CreatePublishCenterTask("Task");
        automation.AddDrawing(file);
        automation.Rearrange();
        automation.ClosePublishCenterTask();
        Assert.False(automation.ClosePublishCenterApp());
        File.Delete(file);
    }
}
