// Subscribes to the events of both interop libraries over the stand-in COM server. It does the
// CLR's part of COM events, which Mono does not: the event interface's ComEventInterfaceAttribute
// names the provider, which is created over the component's connection point container.
using System;
using System.Runtime.InteropServices;
using ConceptComTimeSurvey;
using Stubs;
using WelraVan;

public static class Program
{
	public static T Provider<T>(object connectionPointContainer)
	{
		var attribute = (ComEventInterfaceAttribute)Attribute.GetCustomAttribute(typeof(T), typeof(ComEventInterfaceAttribute));
		return (T)Activator.CreateInstance(attribute.EventProvider, connectionPointContainer);
	}

	public static void Main()
	{
		var dialogServer = new ConnectionPointServer(typeof(__xnDialogs));
		var dialogs = Provider<__xnDialogs_Event>(dialogServer);
		__xnDialogs_DialogOKEventHandler dialogOK = (ref bool bCancel) => { Console.WriteLine($"DialogOK: bCancel {bCancel}, set to True"); bCancel = true; };
		__xnDialogs_WMCommandEventHandler wmCommand = (int hDlg, ref int wParam, ref int lParam) => { Console.WriteLine($"WMCommand: hDlg {hDlg}, wParam {wParam}, lParam {lParam}, both doubled"); wParam *= 2; lParam *= 2; };
		dialogs.add_DialogOK(dialogOK);
		dialogs.add_WMCommand(wmCommand);
		object[] dialogOKArgs = { false }, wmCommandArgs = { 100, 2, 3 };
		dialogServer.Raise("DialogOK", dialogOKArgs);
		dialogServer.Raise("WMCommand", wmCommandArgs);
		dialogs.remove_DialogOK(dialogOK);
		dialogs.remove_WMCommand(wmCommand);
		Console.WriteLine($"Back at the server: bCancel {dialogOKArgs[0]}, wParam {wmCommandArgs[1]}, lParam {wmCommandArgs[2]}; sinks left {dialogServer.SinkCount}, connection point released {dialogServer.ConnectionPointReleased}");

		var timerServer = new ConnectionPointServer(typeof(__xnTimer));
		var timer = Provider<__xnTimer_Event>(timerServer);
		__xnTimer_OnTimerEventHandler onTimer = () => Console.WriteLine("OnTimer");
		timer.add_OnTimer(onTimer);
		timerServer.Raise("OnTimer");
		timer.remove_OnTimer(onTimer);
		Console.WriteLine($"Timer: sinks left {timerServer.SinkCount}, connection point released {timerServer.ConnectionPointReleased}");

		var quantityServer = new ConnectionPointServer(typeof(__cptTimeSurveyQty));
		var quantity = Provider<__cptTimeSurveyQty_Event>(quantityServer);
		quantity.ChangeRilRight += () => Console.WriteLine("ChangeRilRight");
		quantityServer.Raise("ChangeRilRight");
		((IDisposable)quantity).Dispose();
		Console.WriteLine($"Quantity after Dispose: sinks left {quantityServer.SinkCount}, connection point released {quantityServer.ConnectionPointReleased}");
	}
}
