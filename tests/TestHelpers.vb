''' <summary>
''' Helpers for the tests: frmMain made behind the expiry check, private calls, and a timer that
''' answers the program's dialogs from this process the way a user would.
''' </summary>
Module TestHelpers
    Public Seen As New List(Of String)
    Private answers As New Queue(Of Action(Of Form))
    Private frmAnswered As Form
    Private WithEvents tmrAnswer As New Timer With {.Interval = 150}

    Public ReadOnly Property IniPath() As String
        Get
            Return AppDomain.CurrentDomain.BaseDirectory & "html_cleaner.ini"
        End Get
    End Property

    ' A new main window, as Sub Main makes it, left unshown so that the expiry check in
    ' frmMain_Load does not run; the settings are then loaded as frmMain_Load does after it,
    ' from a new ini unless the test keeps the one beside the program.
    Public Function NewMain(Optional ByVal bKeepIni As Boolean = False) As frmMain
        If Not bKeepIni Then File.Delete(IniPath)
        Dim f As New frmMain()
        frmMain.DefInstance = f
        CallPrivate(f, "loadInitFiles")
        Return f
    End Function

    Public Function CallPrivate(ByVal obj As Object, ByVal strName As String, ByVal ParamArray args() As Object) As Object
        Return obj.GetType().GetMethod(strName, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(obj, args)
    End Function

    Public Sub Check(ByVal bOk As Boolean, ByVal strWhat As String)
        If Not bOk Then Throw New Exception("Check failed: " & strWhat)
    End Sub

    Public Function NewFolder() As String
        Dim strFolder As String = Path.Combine(Path.GetTempPath(), "hc" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(strFolder)
        Return strFolder & "/"
    End Function

    ' Queues the answer to the next dialog: text typed into its box (Nothing types none), then a
    ' button pressed.
    Public Sub Answer(ByVal strButton As String, Optional ByVal strTyped As String = Nothing)
        Answer(Sub(frm) TypeAndPress(frm, strTyped, strButton))
    End Sub

    Public Sub Answer(ByVal act As Action(Of Form))
        answers.Enqueue(act)
        tmrAnswer.Start()
    End Sub

    Public Sub TypeAndPress(ByVal frm As Form, ByVal strTyped As String, ByVal strButton As String)
        For Each c As Control In AllControls(frm)
            If strTyped IsNot Nothing AndAlso (TypeOf c Is TextBox OrElse (TypeOf c Is ComboBox AndAlso CType(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDown)) Then
                c.Text = strTyped
                strTyped = Nothing
            End If
        Next
        For Each c As Control In AllControls(frm)
            If TypeOf c Is Button AndAlso c.Text.Replace("&", "") = strButton Then
                CType(c, Button).PerformClick()
                Return
            End If
        Next
        Throw New Exception("No button " & strButton & " in " & frm.Text)
    End Sub

    Private Function AllControls(ByVal parent As Control) As List(Of Control)
        Dim lst As New List(Of Control)
        For Each c As Control In parent.Controls
            lst.Add(c)
            lst.AddRange(AllControls(c))
        Next
        Return lst
    End Function

    ' Each tick answers the newest visible dialog once. A dialog with no answer queued is
    ' cancelled, so that a test fails instead of hanging.
    Private Sub tmrAnswer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrAnswer.Tick
        If frmAnswered IsNot Nothing AndAlso frmAnswered.Visible Then Return
        Dim frm As Form = Nothing
        For Each f As Form In New List(Of Form)(Application.OpenForms.Cast(Of Form)())
            If f.Visible Then frm = f
        Next
        If frm Is Nothing Then Return
        frmAnswered = frm
        Dim fldText As Reflection.FieldInfo = frm.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Seen.Add(frm.Text & If(fldText Is Nothing, "", ": " & CStr(fldText.GetValue(frm))))
        Try
            If answers.Count = 0 Then Throw New Exception("no answer queued")
            answers.Dequeue()(frm)
        Catch ex As Exception
            Seen.Add("not answered: " & ex.Message)
            ' A program that keeps opening dialogs would never return to the test.
            If Seen.Count > 20 Then
                Console.WriteLine("FAIL: dialogs keep coming: " & String.Join(" / ", Seen.ToArray()))
                Environment.Exit(1)
            End If
            For Each strButton As String In New String() {"Cancel", "No", "OK"}
                Try
                    TypeAndPress(frm, Nothing, strButton)
                    Return
                Catch
                End Try
            Next
        End Try
    End Sub

    ' File > Open, with the page's path typed into the dialog.
    Public Sub OpenPage(ByVal f As frmMain, ByVal strFile As String)
        Answer("Open", strFile)
        f.MenuFileOpen.PerformClick()
    End Sub

    ' Starts a test with no dialog seen and no answer left over.
    Public Sub ClearDialogs()
        Seen.Clear()
        answers.Clear()
    End Sub

    ' A button of the unshown main window is clicked as the user's click raises it.
    Public Sub Click(ByVal btn As Button)
        CallPrivate(btn, "OnClick", EventArgs.Empty)
    End Sub
End Module
