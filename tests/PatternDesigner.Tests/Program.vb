Imports System.Reflection
Imports Microsoft.Win32

' Runs every test in one thread after another: the tests share the program's forms and modules.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the program's main form as the program does (its default instance, shown so that its
''' Load runs) and answers the message boxes and dialogs it opens.
''' </summary>
Public Module Program

    ''' <summary>
    ''' Captions of the message boxes answered since the last call of Answer.
    ''' </summary>
    Public Captions As New List(Of String)

    Private ReadOnly Property MyForms As Object
        Get
            Dim MyProject As Type = GetType(FrmMain).Assembly.GetType("PatternDesigner.My.MyProject")
            Return MyProject.GetProperty("Forms", BindingFlags.Static Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(Nothing)
        End Get
    End Property

    ''' <summary>
    ''' The main form as the program knows it (My.Forms.FrmMain).
    ''' </summary>
    Public ReadOnly Property Main As FrmMain
        Get
            Return CType(MyForms.GetType.GetProperty("FrmMain").GetValue(MyForms), FrmMain)
        End Get
    End Property

    ''' <summary>
    ''' A new start of the program, with no settings stored unless KeepRegistry: the modules start
    ''' again and the main form is shown, its dongle message answered.
    ''' </summary>
    Public Function StartProgram(Optional ByVal KeepRegistry As Boolean = False) As FrmMain
        CloseProgram()
        If Not KeepRegistry Then ClearRegistry()
        Barge = New DefBarge
        StepList.Clear()
        UndoSteps.Clear()
        UndoStepIndice = 0
        DisplayLines.Clear()
        TempoDisplayLines.Clear()
        FileDirty = False
        StepFileName = ""
        Answer(DialogResult.OK, Sub() Main.Show())
        Application.DoEvents()
        Return Main
    End Function

    Public Sub CloseProgram()
        For Each Form In Application.OpenForms.Cast(Of Form).ToList
            Form.Dispose()
        Next
        MyForms.GetType.GetProperty("FrmMain").SetValue(MyForms, Nothing)
    End Sub

    Public Sub ClearRegistry()
        Registry.CurrentUser.DeleteSubKeyTree("Software\PatternDesigner", False)
    End Sub

    Public Sub SetRegistry(ByVal Key As String, ByVal Name As String, ByVal Value As Object)
        Registry.SetValue("HKEY_CURRENT_USER\Software\PatternDesigner\" & Key, Name, Value)
    End Sub

    ''' <summary>
    ''' Runs Action, answering each message box it opens with Result, and handing each other modal
    ''' dialog once to OnDialog; returns the message boxes' captions.
    ''' </summary>
    Public Function Answer(ByVal Result As DialogResult, ByVal Action As Action, Optional ByVal OnDialog As Action(Of Form) = Nothing) As List(Of String)
        Captions = New List(Of String)
        Dim Seen As New List(Of Form)
        Dim Tick As New Timer With {.Interval = 50}
        AddHandler Tick.Tick, Sub()
                                  For Each Box In Application.OpenForms.Cast(Of Form).ToList
                                      If Box.GetType.Name = "MessageBoxForm" Then
                                          Captions.Add(Box.Text)
                                          Box.DialogResult = Result
                                          Box.Close()
                                      ElseIf OnDialog IsNot Nothing AndAlso Box.Modal AndAlso Not Seen.Contains(Box) Then
                                          Seen.Add(Box)
                                          OnDialog(Box)
                                      End If
                                  Next
                              End Sub
        Tick.Start()
        Try
            Action()
        Finally
            Tick.Stop()
            Tick.Dispose()
        End Try
        Return Captions
    End Function

    ''' <summary>
    ''' Answers a file dialog as a user does: types the file name and clicks Open or Save.
    ''' </summary>
    Public Function FileDialog(ByVal FileName As String) As Action(Of Form)
        Return Sub(Dialog)
                   Dim Box As ComboBox = Dialog.Controls.OfType(Of ComboBox).First(Function(c) c.GetType Is GetType(ComboBox) AndAlso c.DropDownStyle <> ComboBoxStyle.DropDownList)
                   Box.Text = FileName
                   Dialog.Controls.OfType(Of Button).First(Function(b) b.Text = "Open" Or b.Text = "Save").PerformClick()
               End Sub
    End Function

    ''' <summary>
    ''' Runs Steps in a dialog of type T once its modal loop runs, so that the file dialogs it opens
    ''' are answered too, with FileName.
    ''' </summary>
    Public Function InDialog(Of T As Form)(ByVal Steps As Action(Of T), Optional ByVal FileName As String = "") As Action(Of Form)
        Return Sub(Dialog)
                   If TypeOf Dialog Is T Then
                       Dialog.BeginInvoke(Sub() Steps(CType(Dialog, T)))
                   Else
                       FileDialog(FileName)(Dialog)
                   End If
               End Sub
    End Function

    ''' <summary>
    ''' Types Text into a grid cell as a user does: makes the cell current, opens it for editing,
    ''' sets the editing control's text and presses Enter (Escape after a refusal). Returns the
    ''' message boxes' captions.
    ''' </summary>
    Public Function TypeInCell(ByVal Grid As DataGridView, ByVal Col As Integer, ByVal Row As Integer, ByVal Text As String) As List(Of String)
        Grid.CurrentCell = Grid.Rows(Row).Cells(Col)
        Assert.True(Grid.BeginEdit(True))
        Grid.EditingControl.Text = Text
        Answer(DialogResult.OK, Sub() CallPrivate(Grid, "ProcessDataGridViewKey", New KeyEventArgs(Keys.Enter)))
        If Grid.IsCurrentCellInEditMode Then CallPrivate(Grid, "ProcessDataGridViewKey", New KeyEventArgs(Keys.Escape))
        Return Captions
    End Function

    ''' <summary>
    ''' Clicks a grid cell with the mouse, as a user ticks a check box.
    ''' </summary>
    Public Sub ClickCell(ByVal Grid As DataGridView, ByVal Col As Integer, ByVal Row As Integer)
        Application.DoEvents()
        Dim Cell As Drawing.Rectangle = Grid.GetCellDisplayRectangle(Col, Row, False)
        Dim Mouse As New MouseEventArgs(MouseButtons.Left, 1, Cell.X + Cell.Width \ 2, Cell.Y + Cell.Height \ 2, 0)
        CallPrivate(Grid, "OnMouseDown", Mouse)
        CallPrivate(Grid, "OnMouseUp", Mouse)
        CallPrivate(Grid, "OnMouseClick", Mouse)
    End Sub

    ''' <summary>
    ''' Calls a private member of an object (a form's event handler, say) by name.
    ''' </summary>
    Public Function CallPrivate(ByVal Target As Object, ByVal Name As String, ParamArray Args() As Object) As Object
        Return Target.GetType.GetMethod(Name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(Target, Args)
    End Function

    Public Function GetPrivate(ByVal Target As Object, ByVal Name As String) As Object
        Return Target.GetType.GetField(Name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(Target)
    End Function

End Module
