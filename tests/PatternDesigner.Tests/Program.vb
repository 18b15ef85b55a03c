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
    ''' Edits a grid cell as a user does: its CellValidating handler with the typed text, then,
    ''' unless refused, its CellValidated handler. Returns the validating event arguments.
    ''' </summary>
    Public Function EditCell(ByVal Form As FrmMain, ByVal Grid As DataGridView, ByVal Validating As String, ByVal Col As Integer, ByVal Row As Integer, ByVal Value As String) As DataGridViewCellValidatingEventArgs
        Dim e As DataGridViewCellValidatingEventArgs = CType(Activator.CreateInstance(GetType(DataGridViewCellValidatingEventArgs), BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public, Nothing, New Object() {Col, Row, Value}, Nothing), DataGridViewCellValidatingEventArgs)
        Answer(DialogResult.OK, Sub() CallPrivate(Form, Validating, Grid, e))
        If Not e.Cancel Then CallPrivate(Form, Grid.Name & "_CellValidated", Grid, New DataGridViewCellEventArgs(Col, Row))
        Return e
    End Function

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
