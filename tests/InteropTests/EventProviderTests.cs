using System;
using System.Collections.Generic;
using ConceptComTimeSurvey;
using Stubs;
using WelraVan;
using Xunit;

public class EventProviderTests
{
	private readonly List<string> m_Calls = new List<string>();

	private void OnTimer() => m_Calls.Add("OnTimer");

	private void OnChangeRilRight() => m_Calls.Add("ChangeRilRight");

	[Fact]
	public void DialogEventsReachTheirHandlersAndRefValuesGoBack()
	{
		var server = new ConnectionPointServer(typeof(__xnDialogs));
		var dialogs = Program.Provider<__xnDialogs_Event>(server);
		__xnDialogs_WMCommandEventHandler wmCommand = (int hDlg, ref int wParam, ref int lParam) => { m_Calls.Add($"WMCommand {hDlg}"); wParam = 10; lParam = 20; };
		__xnDialogs_InitDialogEventHandler initDialog = hDlg => m_Calls.Add($"InitDialog {hDlg}");
		__xnDialogs_FileChangeEventHandler fileChange = hDlg => m_Calls.Add($"FileChange {hDlg}");
		__xnDialogs_FolderChangeEventHandler folderChange = hDlg => m_Calls.Add($"FolderChange {hDlg}");
		__xnDialogs_DialogOKEventHandler dialogOK = (ref bool bCancel) => { m_Calls.Add($"DialogOK {bCancel}"); bCancel = true; };
		__xnDialogs_TypeChangeEventHandler typeChange = hDlg => m_Calls.Add($"TypeChange {hDlg}");
		__xnDialogs_DialogCloseEventHandler dialogClose = () => m_Calls.Add("DialogClose");
		dialogs.add_WMCommand(wmCommand);
		dialogs.add_InitDialog(initDialog);
		dialogs.add_FileChange(fileChange);
		dialogs.add_FolderChange(folderChange);
		dialogs.add_DialogOK(dialogOK);
		dialogs.add_TypeChange(typeChange);
		dialogs.add_DialogClose(dialogClose);

		object[] wmCommandArgs = { 1, 2, 3 }, dialogOKArgs = { false };
		server.Raise("WMCommand", wmCommandArgs);
		server.Raise("InitDialog", 4);
		server.Raise("FileChange", 5);
		server.Raise("FolderChange", 6);
		server.Raise("DialogOK", dialogOKArgs);
		server.Raise("TypeChange", 7);
		server.Raise("DialogClose");

		Assert.Equal(new[] { "WMCommand 1", "InitDialog 4", "FileChange 5", "FolderChange 6", "DialogOK False", "TypeChange 7", "DialogClose" }, m_Calls);
		Assert.Equal(new object[] { 1, 10, 20 }, wmCommandArgs);
		Assert.Equal(true, dialogOKArgs[0]);

		dialogs.remove_WMCommand(wmCommand);
		dialogs.remove_InitDialog(initDialog);
		dialogs.remove_FileChange(fileChange);
		dialogs.remove_FolderChange(folderChange);
		dialogs.remove_DialogOK(dialogOK);
		dialogs.remove_TypeChange(typeChange);
		Assert.Equal(1, server.SinkCount);
		m_Calls.Clear();
		server.Raise("DialogClose");
		Assert.Equal(new[] { "DialogClose" }, m_Calls);
		dialogs.remove_DialogClose(dialogClose);
		Assert.Equal(0, server.SinkCount);
	}

	[Fact]
	public void TimerEventReachesItsHandlerUntilRemoved()
	{
		var server = new ConnectionPointServer(typeof(__xnTimer));
		var timer = Program.Provider<__xnTimer_Event>(server);
		timer.add_OnTimer(OnTimer);
		server.Raise("OnTimer");
		timer.remove_OnTimer(OnTimer);
		server.Raise("OnTimer");
		Assert.Equal(new[] { "OnTimer" }, m_Calls);
		Assert.True(server.ConnectionPointReleased);
	}

	[Fact]
	public void ChangeRilRightReachesItsHandlerAndDisposeEndsEveryConnection()
	{
		var server = new ConnectionPointServer(typeof(__cptTimeSurveyQty));
		var quantity = Program.Provider<__cptTimeSurveyQty_Event>(server);
		quantity.ChangeRilRight += OnChangeRilRight;
		server.Raise("ChangeRilRight");
		quantity.ChangeRilRight -= OnChangeRilRight;
		server.Raise("ChangeRilRight");
		Assert.Equal(new[] { "ChangeRilRight" }, m_Calls);

		quantity.ChangeRilRight += OnChangeRilRight;
		quantity.ChangeRilRight += () => { };
		Assert.Equal(2, server.SinkCount);
		((IDisposable)quantity).Dispose();
		Assert.Equal(0, server.SinkCount);
		Assert.True(server.ConnectionPointReleased);
	}

	[Fact]
	public void EachAddConnectsAndRemoveEndsOnlyTheFirstMatchingConnection()
	{
		var dialogServer = new ConnectionPointServer(typeof(__xnDialogs));
		var dialogs = Program.Provider<__xnDialogs_Event>(dialogServer);
		__xnDialogs_InitDialogEventHandler initDialog = hDlg => m_Calls.Add("InitDialog");
		dialogs.add_InitDialog(initDialog);
		dialogs.add_InitDialog(initDialog);
		dialogs.add_FileChange(hDlg => { });
		dialogServer.Raise("InitDialog", 0);
		Assert.Equal(2, m_Calls.Count);
		dialogs.remove_InitDialog(hDlg => { });
		Assert.Equal(3, dialogServer.SinkCount);
		dialogs.remove_InitDialog(initDialog);
		Assert.Equal(2, dialogServer.SinkCount);

		var quantityServer = new ConnectionPointServer(typeof(__cptTimeSurveyQty));
		var quantity = Program.Provider<__cptTimeSurveyQty_Event>(quantityServer);
		quantity.ChangeRilRight += OnChangeRilRight;
		quantity.ChangeRilRight += OnChangeRilRight;
		quantity.ChangeRilRight -= OnTimer;
		Assert.Equal(2, quantityServer.SinkCount);
		quantity.ChangeRilRight -= OnChangeRilRight;
		Assert.Equal(1, quantityServer.SinkCount);
	}

	[Fact]
	public void LastRemoveReleasesTheConnectionPointAndALaterAddConnectsAgain()
	{
		var timerServer = new ConnectionPointServer(typeof(__xnTimer));
		var timer = Program.Provider<__xnTimer_Event>(timerServer);
		timer.add_OnTimer(OnTimer);
		timer.add_OnTimer(OnTimer);
		timer.remove_OnTimer(OnTimer);
		Assert.False(timerServer.ConnectionPointReleased);
		timer.remove_OnTimer(OnTimer);
		Assert.True(timerServer.ConnectionPointReleased);
		timer.add_OnTimer(OnTimer);
		timerServer.Raise("OnTimer");
		Assert.Equal(new[] { "OnTimer" }, m_Calls);

		var quantityServer = new ConnectionPointServer(typeof(__cptTimeSurveyQty));
		var quantity = Program.Provider<__cptTimeSurveyQty_Event>(quantityServer);
		quantity.ChangeRilRight += OnChangeRilRight;
		quantity.ChangeRilRight -= OnChangeRilRight;
		Assert.True(quantityServer.ConnectionPointReleased);
		quantity.ChangeRilRight += OnChangeRilRight;
		Assert.Equal(1, quantityServer.SinkCount);
	}
}
