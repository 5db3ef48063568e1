using System;
using Automation;

// Drives the host through PublishCenterAutomation: start it, make a task of the drawings given as
// arguments, rearrange them, then close the task and the host.
var automation = new PublishCenterAutomation();
try
{
    automation.CreatePublishCenterApplication();
}
catch (Exception e)
{
    Console.WriteLine(e.Message);
    return 1;
}
automation.CreatePublishCenterTask("ExampleTask");
foreach (string file in args)
{
    automation.AddDrawing(file);
}
automation.Rearrange();
automation.ClosePublishCenterTask();
Console.WriteLine("ClosePublishCenterApp returned " + automation.ClosePublishCenterApp());
return 0;
