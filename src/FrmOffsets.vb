' Lets the user edit the barge's fairleads and offsets on working copies, then on OK writes them
' to the registry, into every anchoring step in StepList and into an XML memo file. Load copies
' Barge's entries into two lists bound to the grids. The combo, the add and delete buttons and the
' text-file load all reshape those lists, and each change rebinds its grid with a fresh
' BindingList. FormClosing blocks every close that the OK or Cancel button has not approved
' through CloseWithButton.
Imports NavObjects
Imports System.IO
Imports System.Xml.Serialization
Imports System.ComponentModel

Public Class FrmOffsets
    Private ExitForm As Boolean = False
    ''' <summary>
    ''' First value listed in the combo, used to convert between the selected index and a fairlead
    ''' count.
    ''' </summary>
    Private NbFairleadMini As Byte
    Private TempoOffset As DefBasicOffset
    Private TempoFairlead As DefBasicOffset
    ''' <summary>
    ''' Working copies bound to the grids; Barge and the steps change only when OK is clicked.
    ''' </summary>
    Private ListTempoOffsets As New List(Of DefBasicOffset)()
    Private ListTempoFairleads As New List(Of DefBasicOffset)()
    Private TempoNbFairleads As Byte = NbFairleads
    ''' <summary>
    ''' Set only by the OK and Cancel handlers; FormClosing cancels the close while it is False.
    ''' </summary>
    Private CloseWithButton As Boolean = False

    Private Sub FrmOffsets_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Create the temporary fairlead list to work with
        Dim ind As Byte = 0
        For ind = 0 To NbFairleads - 1
            ' New objects are built so grid edits do not touch Barge's entries before OK.
            TempoFairlead = New DefBasicOffset With {.Nom = Barge.Fairleads(ind).Nom, .dX = Barge.Fairleads(ind).dX, .dY = Barge.Fairleads(ind).dY}
            ListTempoFairleads.Add(TempoFairlead)
        Next
        TempoNbFairleads = ListTempoFairleads.Count

        'Create the temporary offset list to work with
        For ind = NbFairleads + 1 To Barge.Offsets.Count - 1
            ' Starting at NbFairleads + 1 skips the CRP entry that OK places right after the
            ' fairleads. With 4 fairleads, Offsets(0..3) are fairleads, Offsets(4) is CRP and user
            ' offsets start at index 5.
            TempoOffset = New DefBasicOffset With {.Nom = Barge.Offsets(ind).Nom, .dX = Barge.Offsets(ind).dX, .dY = Barge.Offsets(ind).dY}
            ListTempoOffsets.Add(TempoOffset)
        Next

        'Set temporary offsets and fairleads list as datagrid datasource
        DGOffsets.DataSource = New BindingList(Of DefBasicOffset)(ListTempoOffsets)
        ' BindingList wraps the list itself, so grid edits change the same DefBasicOffset objects
        ' that OK later stores.
        DGFairleads.DataSource = New BindingList(Of DefBasicOffset)(ListTempoFairleads)

        With CboNbFairleads
            ' With a single step the combo offers 4 to 16 and preselects the current count (6
            ' fairleads gives index 2). With more steps it starts at the current count, so
            ' fairleads can only be added. Setting SelectedIndex raises the handler below, which
            ' syncs the list.
            If StepList.Count = 1 Then
                .Items.Clear()
                For ind = 4 To 16
                    .Items.Add(ind)
                Next
                NbFairleadMini = .Items.Item(0)
                .SelectedIndex = TempoNbFairleads - 4
            Else
                .Items.Clear()
                For ind = NbFairleads To 16
                    .Items.Add(ind)
                Next
                NbFairleadMini = .Items.Item(0)
                .SelectedIndex = 0
            End If
        End With
           
    End Sub
    Private Sub CboNbFairleads_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CboNbFairleads.SelectedIndexChanged
        ' Count is index plus minimum, e.g. minimum 4 and index 3 give 7. Extra fairleads are
        ' dropped from the end, and missing ones are appended as "F" plus their position at zero.
        TempoNbFairleads = CboNbFairleads.SelectedIndex + NbFairleadMini
        If TempoNbFairleads < ListTempoFairleads.Count Then
            Do While TempoNbFairleads < ListTempoFairleads.Count
                ListTempoFairleads.RemoveAt(ListTempoFairleads.Count - 1)
            Loop
        ElseIf TempoNbFairleads > ListTempoFairleads.Count - 1 Then
            Do While TempoNbFairleads > ListTempoFairleads.Count
                TempoFairlead = New DefBasicOffset With {.Nom = "F" & (ListTempoFairleads.Count + 1).ToString, .dX = 0, .dY = 0}
                ListTempoFairleads.Add(TempoFairlead)
            Loop
        End If

        TempoNbFairleads = ListTempoFairleads.Count
        ' Clearing DataSource first makes the grid rebuild its rows from the new BindingList.
        DGFairleads.DataSource = Nothing
        DGFairleads.DataSource = New BindingList(Of DefBasicOffset)(ListTempoFairleads)
    End Sub
    Private Sub BtnAddOffset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAddOffset.Click
        ' Caps the working list at 50 offsets.
        If ListTempoOffsets.Count >= 50 Then Exit Sub
        TempoOffset = New DefBasicOffset With {.Nom = "Offset" & (ListTempoOffsets.Count + 1).ToString, .dX = 0, .dY = 0}
        ListTempoOffsets.Add(TempoOffset)
        DGOffsets.DataSource = Nothing
        DGOffsets.DataSource = New BindingList(Of DefBasicOffset)(ListTempoOffsets)
        BtnDeleteOffset.Enabled = True
    End Sub
    Private Sub BtnDeleteOffset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDeleteOffset.Click
        If DGOffsets.CurrentRow Is Nothing Then Exit Sub
        ListTempoOffsets.RemoveAt(DGOffsets.CurrentRow.Index)
        DGOffsets.DataSource = Nothing
        DGOffsets.DataSource = New BindingList(Of DefBasicOffset)(ListTempoOffsets)

        ' With several steps, offsets cannot go below NbOffsets. Adding an offset re-enables the
        ' button.
        If StepList.Count > 1 AndAlso ListTempoOffsets.Count = NbOffsets Then BtnDeleteOffset.Enabled = False
    End Sub
    Private Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click
        Dim ind As Byte = 0
        Dim ind2 As Byte = 0
        Dim DiffFairlead As SByte
        Dim DiffOffset As SByte
        Dim newAnchor As DefAnchor
        Dim newMLB As DefMLB

        'Write fairlead database to windows registry
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Fairleads", "Number", ListTempoFairleads.Count)
        ' Fairlead keys store only dX and dY, while offset keys also store Name. Keys are numbered
        ' from 1.
        For ind = 1 To ListTempoFairleads.Count
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Fairleads\Fairlead" & ind.ToString, "dX", ListTempoFairleads.Item(ind - 1).dX)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Fairleads\Fairlead" & ind.ToString, "dY", ListTempoFairleads.Item(ind - 1).dY)
        Next

        'Write offset database to windows registry
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Offsets", "Number", ListTempoOffsets.Count)
        For ind = 1 To ListTempoOffsets.Count
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Offsets\Offset" & ind.ToString, "Name", ListTempoOffsets.Item(ind - 1).Nom)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Offsets\Offset" & ind.ToString, "dX", ListTempoOffsets.Item(ind - 1).dX)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Offsets\Offset" & ind.ToString, "dY", ListTempoOffsets.Item(ind - 1).dY)
        Next

        DiffFairlead = ListTempoFairleads.Count - NbFairleads
        DiffOffset = ListTempoOffsets.Count - NbOffsets

        'Write fairlead and offset database to anchoring steps
        For Each step1 As DefBarge In StepList
            ' Each step's Offsets is rebuilt in a fixed order: fairleads, then CRP at the origin,
            ' then user offsets. This is the layout Load reads back. The same objects are added to
            ' every step.
            step1.Offsets.Clear()
            step1.Fairleads.Clear()
            For ind = 1 To ListTempoFairleads.Count
                ListTempoFairleads.Item(ind - 1).IsDirty = False
                ListTempoFairleads.Item(ind - 1).Heading = step1.Heading
                step1.Fairleads.Add(ListTempoFairleads.Item(ind - 1))
                step1.Offsets.Add(ListTempoFairleads.Item(ind - 1))
            Next
            step1.Offsets.Add(New DefBasicOffset With {.Nom = "CRP", .dX = 0, .dY = 0, .Heading = step1.Heading})
            For ind = 1 To ListTempoOffsets.Count
                step1.Offsets.Add(ListTempoOffsets.Item(ind - 1))
                ListTempoOffsets.Item(ind - 1).Heading = step1.Heading
            Next
            ' Keeps one anchor per fairlead in each step.
            If step1.Anchors.Count <> step1.Fairleads.Count Then
                DiffFairlead = step1.Anchors.Count - step1.Fairleads.Count
                If DiffFairlead < 0 Then
                    For ind = 1 To -DiffFairlead
                        ' The new anchor connects to the offset at the current anchor count, which
                        ' is the next unanchored fairlead. With 4 anchors and 6 fairleads, the
                        ' first one added is "A5", linked to Offsets(4).
                        newAnchor = New DefAnchor With {.Nom = "A" & step1.Anchors.Count + 1, .BearingRelative = 0, .Range = 0, .Connected = True, .ConnectedObjectIndex = step1.Anchors.Count, .ConnectedObject = step1.Offsets.Item(step1.Anchors.Count), .Easting = 0, .Northing = 0, .Dashed = False}
                        newMLB = New DefMLB With {.Distance = 0}
                        ' Adds NumberMaxOfMLB entries, all of them the same newMLB instance.
                        For ind2 = 1 To NumberMaxOfMLB
                            newAnchor.MLB.Add(newMLB)
                        Next
                        step1.Anchors.Add(newAnchor)
                    Next
                Else
                    ' Surplus anchors are removed from the end; with 8 anchors and 6 fairleads,
                    ' indices 6 and 7 go.
                    step1.Anchors.RemoveRange(step1.Fairleads.Count, DiffFairlead)
                End If

            End If
        Next

        'Save anchoring step list in memo file
        Dim writer As TextWriter
        Dim serialFormatter As New XmlSerializer(GetType(List(Of DefBarge)))
        ' StreamWriter overwrites any existing MemoFile.xml with the full StepList.
        writer = New StreamWriter(MyDoc & "\MemoFile.xml")
        serialFormatter.Serialize(writer, StepList)
        writer.Close()

        'Exit the form
        ' Must be set before DialogResult and Close, or FormClosing cancels the close.
        CloseWithButton = True
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
        ' Runs after Close, once FormClosing has let the close through.
        MyBase.Dispose()
    End Sub

    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        ' Same close gate as OK; nothing is written, so Barge and the steps keep their values.
        CloseWithButton = True
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
        MyBase.Dispose()
    End Sub
    Private Sub BtnLoadFairleads_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnLoadOffsetsFairleads.Click
        DialFileOpen.InitialDirectory = MyDoc & "\OffsetsAndFairleads"
        ' The expected file has one "name;dX;dY" line per entry. Fairleads come first until a line
        ' named CRP, and every line after it is an offset. CSng parses numbers using the current
        ' culture.
        If DialFileOpen.ShowDialog <> Windows.Forms.DialogResult.Cancel AndAlso DialFileOpen.FileName <> "" Then
            Dim reader As TextReader
            Dim line() As String
            Dim NewOffset As Boolean = False
            reader = New StreamReader(DialFileOpen.FileName)
            ' Both lists are cleared first, so the file replaces the whole set.
            ListTempoFairleads.Clear()
            ListTempoOffsets.Clear()
            While reader.Peek >= 0
                line = reader.ReadLine.Split(";"c)

                If NewOffset Then
                    TempoOffset = New DefBasicOffset With {.Nom = line(0), .dX = CSng(line(1)), .dY = CSng(line(2))}
                    ListTempoOffsets.Add(TempoOffset)
                ElseIf line(0) = "CRP" Then
                    ' The CRP line itself is not kept; OK recreates it.
                    NewOffset = True
                Else
                    TempoFairlead = New DefBasicOffset With {.Nom = line(0), .dX = CSng(line(1)), .dY = CSng(line(2))}
                    ListTempoFairleads.Add(TempoFairlead)
                End If

            End While
            ' With several steps, the offsets are padded to NbOffsets. The count is then at its
            ' minimum, so Delete is disabled.
            If StepList.Count > 1 AndAlso ListTempoOffsets.Count < NbOffsets Then
                BtnDeleteOffset.Enabled = False
                Do
                    TempoOffset = New DefBasicOffset With {.Nom = "Offset" & (ListTempoOffsets.Count + 1).ToString, .dX = 0, .dY = 0}
                    ListTempoOffsets.Add(TempoOffset)
                Loop Until ListTempoOffsets.Count = NbOffsets
            End If

            ' Likewise, fairleads are padded up to NbFairleads, the lowest count the combo offers.
            ' Picking that count may already pad the list through the combo's handler.
            If StepList.Count > 1 AndAlso ListTempoFairleads.Count < NbFairleads Then
                CboNbFairleads.SelectedIndex = 0
                Do While ListTempoFairleads.Count < NbFairleads
                    TempoFairlead = New DefBasicOffset With {.Nom = "F" & (ListTempoFairleads.Count + 1).ToString, .dX = 0, .dY = 0}
                    ListTempoFairleads.Add(TempoFairlead)
                Loop
            End If

            DGOffsets.DataSource = Nothing
            DGOffsets.DataSource = New BindingList(Of DefBasicOffset)(ListTempoOffsets)

            TempoNbFairleads = ListTempoFairleads.Count
            DGFairleads.DataSource = Nothing
            DGFairleads.DataSource = New BindingList(Of DefBasicOffset)(ListTempoFairleads)
            ' Moves the combo to the loaded count, e.g. 8 fairleads with minimum 4 selects index
            ' 4. Its handler then trims or pads the list to match and rebinds.
            CboNbFairleads.SelectedIndex = TempoNbFairleads - CInt(NbFairleadMini)
            reader.Close()
        End If
    End Sub
    Private Sub BtnSaveOffsetsFairleads_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSaveOffsetsFairleads.Click
        DialFileSave.Title = "Save offset and fairleads definition file"
        DialFileSave.InitialDirectory = MyDoc & "\OffsetsAndFairleads"
        If DialFileSave.ShowDialog <> Windows.Forms.DialogResult.Cancel AndAlso DialFileSave.FileName <> "" Then
            Dim writer As TextWriter
            Dim line As String
            writer = New StreamWriter(DialFileSave.FileName)
            ' Grid columns 0, 1 and 2 are written as name, dX and dY, the order the loader reads.
            For ind As Integer = 1 To DGFairleads.Rows.Count 'Ecriture des données dans le fichier
                line = DGFairleads.Item(0, ind - 1).Value.ToString & ";" & DGFairleads.Item(1, ind - 1).Value.ToString & ";" & DGFairleads.Item(2, ind - 1).Value.ToString
                writer.WriteLine(line)
            Next

            ' The CRP line at the origin separates fairleads from offsets, as the loader expects.
            line = "CRP;0;0"
            writer.WriteLine(line)

            For ind As Integer = 1 To DGOffsets.Rows.Count 'Ecriture des données dans le fichier
                line = DGOffsets.Item(0, ind - 1).Value.ToString & ";" & DGOffsets.Item(1, ind - 1).Value.ToString & ";" & DGOffsets.Item(2, ind - 1).Value.ToString
                writer.WriteLine(line)
            Next

            writer.Close()
        End If
    End Sub
    Private Sub FrmOffsets_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Closing from the title bar or Alt+F4 is refused, so the form leaves only through OK or
        ' Cancel.
        If CloseWithButton = False Then e.Cancel = True
    End Sub
End Class
