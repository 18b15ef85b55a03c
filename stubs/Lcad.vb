' Stand-in for the LiteCAD drawing engine (a CAD library and renderer, not rebuilt).
' It draws nothing, but it keeps a real in-memory model so that every call the program makes
' has its effect: integer handles for drawings, windows, views, blocks, layers and entities;
' entity properties stored by numeric id; DrwSave writes the model space as plain text, one
' line per entity; ViewRasterize writes a blank white BMP of the asked size; CreateWindow puts
' a plain Panel in the parent window and forwards its mouse and key events, in drawing
' coordinates, to the registered procedures.
Imports System.IO
Imports System.Globalization

''' <summary>
''' Imitates the drawing library with one table of objects keyed by handles from a single counter,
''' so drawings, blocks, layers, views, windows and entities never share a handle. A block keeps its
''' entities in a list whose order is the drawing order. Nothing is drawn or loaded from files.
''' Arguments such as Flags, Filled, Align, WScale, Oblique, a line type's definition and a text
''' style's font are accepted but have no effect.
''' </summary>
Public Module Lcad

    Public Delegate Function F_MOUSEMOVE(ByVal hWnd As Integer, ByVal Button As Integer, ByVal Flags As Integer, ByVal X As Double, ByVal Y As Double) As Integer
    Public Delegate Function F_MOUSEDOWN(ByVal hWnd As Integer, ByVal Button As Integer, ByVal Flags As Integer, ByVal X As Double, ByVal Y As Double) As Integer
    Public Delegate Function F_MOUSEUP(ByVal hWnd As Integer, ByVal Button As Integer, ByVal Flags As Integer, ByVal X As Double, ByVal Y As Double) As Integer
    Public Delegate Function F_MOUSEDBLCLK(ByVal hWnd As Integer, ByVal Button As Integer, ByVal Flags As Integer, ByVal X As Double, ByVal Y As Double) As Integer
    Public Delegate Function F_KEYDOWN(ByVal hWnd As Integer, ByVal KeyCode As Integer, ByVal Flags As Integer) As Integer
    Public Delegate Function F_REGEN(ByVal hWnd As Integer) As Integer

    ''' <summary>
    ''' One object of the model: its kind, the object that owns it (drawing of a block or layer,
    ''' block of an entity), its name, its properties by id and, for a block, its entities.
    ''' </summary>
    Private Class LcObject
        Public Kind As String
        Public Owner As Integer
        Public Name As String = ""
        Public Props As New Dictionary(Of Integer, Object)
        Public Entities As New List(Of Integer)
        Public Vertices As New List(Of Double)
        Public Erased As Boolean
        Public Panel As Panel
    End Class

    Private Objects As New Dictionary(Of Integer, LcObject)
    Private LastHandle As Integer
    Private Enabled As Boolean = True
    Private ProcMouseMove As F_MOUSEMOVE
    Private ProcMouseDown As F_MOUSEDOWN
    Private ProcMouseUp As F_MOUSEUP
    Private ProcMouseDblClk As F_MOUSEDBLCLK
    Private ProcKeyDown As F_KEYDOWN
    Private ProcRegen As F_REGEN

    ' Geometry property ids: 3100/3101 point (start, centre or insertion), 3102/3103 end point,
    ' 3104 radius, 3105 angle (radians), 3106 text, 3107 text height, 3108 sweep angle, 3109 scale,
    ' 3110 referenced block, 3010 line type name, 3013 layer name, 3026 left out of output.
    Private ReadOnly GeometryIds As Integer() = {3100, 3101, 3102, 3103, 3104, 3105, 3108, 3109}

    Private Function Add(ByVal Kind As String, ByVal Owner As Integer, Optional ByVal Name As String = "") As Integer
        LastHandle += 1
        Objects(LastHandle) = New LcObject With {.Kind = Kind, .Owner = Owner, .Name = Name}
        If Objects.ContainsKey(Owner) AndAlso Objects(Owner).Kind = "Block" Then Objects(Owner).Entities.Add(LastHandle)
        Return LastHandle
    End Function

    Private Function Obj(ByVal Hdl As Integer) As LcObject
        Dim Found As LcObject = Nothing
        Objects.TryGetValue(Hdl, Found)
        Return Found
    End Function

    Private Function AddEntity(ByVal Block As Integer, ByVal Kind As String, ByVal ParamArray Values() As Double) As Integer
        If Obj(Block) Is Nothing Then Return 0
        Dim Hdl As Integer = Add(Kind, Block)
        For i As Integer = 0 To Values.Length - 1
            Objects(Hdl).Props(GeometryIds(i)) = Values(i)
        Next
        Objects(Hdl).Props(3013) = "0"
        Return Hdl
    End Function

    Private Sub Remove(ByVal Hdl As Integer)
        Dim O As LcObject = Obj(Hdl)
        If O Is Nothing Then Exit Sub
        For Each Ent In O.Entities.ToArray
            Remove(Ent)
        Next
        If Obj(O.Owner) IsNot Nothing Then Objects(O.Owner).Entities.Remove(Hdl)
        Objects.Remove(Hdl)
    End Sub

    Private Function Children(ByVal Owner As Integer, ByVal Kind As String) As List(Of Integer)
        Return Objects.Where(Function(p) p.Value.Owner = Owner AndAlso p.Value.Kind = Kind).Select(Function(p) p.Key).ToList
    End Function

#Region "Drawings, blocks and layers"
    Public Function CreateDrawing() As Integer
        Return Add("Drawing", 0)
    End Function

    Public Sub DeleteDrawing(ByVal hDrw As Integer)
        If Obj(hDrw) Is Nothing OrElse Obj(hDrw).Kind <> "Drawing" Then Exit Sub
        For Each Child In Objects.Where(Function(p) p.Value.Owner = hDrw).Select(Function(p) p.Key).ToList
            Remove(Child)
        Next
        Remove(hDrw)
    End Sub

    ''' <summary>
    ''' Empties the drawing and gives it a new model space (property 539) and view (517), shown in
    ''' the window hWnd.
    ''' </summary>
    Public Function DrwNew(ByVal hDrw As Integer, ByVal FileName As String, ByVal hWnd As Integer) As Boolean
        If Obj(hDrw) Is Nothing Then Return False
        For Each Child In Objects.Where(Function(p) p.Value.Owner = hDrw).Select(Function(p) p.Key).ToList
            Remove(Child)
        Next
        Dim Model As Integer = Add("Block", hDrw, "*Model_Space")
        Dim View As Integer = Add("View", hDrw)
        Objects(hDrw).Props(539) = Model
        Objects(hDrw).Props(517) = View
        SetRect(View, -500, -500, 500, 500)
        If Obj(hWnd) IsNot Nothing Then
            Objects(hWnd).Props(517) = View
            Objects(hWnd).Props(1) = hDrw
        End If
        Return True
    End Function

    Public Function DrwAddBlock(ByVal hDrw As Integer, ByVal Name As String, ByVal X As Double, ByVal Y As Double) As Integer
        If Obj(hDrw) Is Nothing Then Return 0
        Return Add("Block", hDrw, Name)
    End Function

    ''' <summary>
    ''' A block made from a drawing file: a new block when the file exists, 0 when it does not.
    ''' </summary>
    Public Function DrwAddBlockFile(ByVal hDrw As Integer, ByVal Name As String, ByVal FileName As String, ByVal Flags As Integer, ByVal hWnd As Integer) As Integer
        ' The stub only checks that the file exists and then returns an empty block, whereas the
        ' library reads the file's drawing into the new block.
        If Obj(hDrw) Is Nothing OrElse Not File.Exists(FileName) Then Return 0
        Return Add("Block", hDrw, Name)
    End Function

    Public Function DrwAddLayer(ByVal hDrw As Integer, ByVal Name As String, ByVal Color As Integer, ByVal LineType As Integer, ByVal Width As Integer) As Integer
        If Obj(hDrw) Is Nothing Then Return 0
        Dim Hdl As Integer = Add("Layer", hDrw, Name)
        Objects(Hdl).Props(1128) = Color
        Objects(Hdl).Props(1132) = Width
        Return Hdl
    End Function

    Public Function DrwAddLinetype(ByVal hDrw As Integer, ByVal Name As String, ByVal Description As String, ByVal Definition As String) As Integer
        If Obj(hDrw) Is Nothing Then Return 0
        Return Add("Linetype", hDrw, Name)
    End Function

    Public Function DrwAddTextStyle(ByVal hDrw As Integer, ByVal Name As String, ByVal FontName As String) As Integer
        If Obj(hDrw) Is Nothing Then Return 0
        Return Add("TextStyle", hDrw, Name)
    End Function

    ''' <summary>
    ''' ObjType is ignored and only blocks are found, whereas the library looks the name up among
    ''' objects of the given type.
    ''' </summary>
    Public Function DrwGetObjectByName(ByVal hDrw As Integer, ByVal ObjType As Integer, ByVal Name As String) As Integer
        For Each p In Objects
            If p.Value.Owner = hDrw AndAlso p.Value.Kind = "Block" AndAlso p.Value.Name = Name Then Return p.Key
        Next
        Return 0
    End Function

    Public Function DrwDeleteObject(ByVal hDrw As Integer, ByVal Hdl As Integer) As Boolean
        If Obj(Hdl) Is Nothing Then Return False
        Remove(Hdl)
        Return True
    End Function

    ''' <summary>
    ''' Erases from every block of the layer's drawing the entities that stand on that layer.
    ''' </summary>
    Public Sub LayerClear(ByVal hLayer As Integer, ByVal Flags As Integer)
        Dim Layer As LcObject = Obj(hLayer)
        If Layer Is Nothing Then Exit Sub
        For Each Blk In Children(Layer.Owner, "Block")
            For Each Ent In Objects(Blk).Entities.ToArray
                If CStr(Objects(Ent).Props(3013)) = Layer.Name Then Remove(Ent)
            Next
        Next
    End Sub

    ''' <summary>
    ''' Writes the drawing's model space as plain text, one line per entity that is not left out
    ''' (property 3026): kind, layer, geometry and text; a block reference is followed by the
    ''' entities of its block, indented.
    ''' </summary>
    Public Function DrwSave(ByVal hDrw As Integer, ByVal FileName As String, ByVal Flags As Integer, ByVal hWnd As Integer) As Boolean
        If Obj(hDrw) Is Nothing Then Return False
        Dim Lines As New List(Of String)
        For Each Ent In Objects(PropGetHandle(hDrw, 539)).Entities
            WriteEntity(Lines, Ent, "")
        Next
        File.WriteAllLines(FileName, Lines)
        Return True
    End Function

    Private Sub WriteEntity(ByVal Lines As List(Of String), ByVal Ent As Integer, ByVal Indent As String)
        Dim O As LcObject = Objects(Ent)
        If O.Erased OrElse PropGetBool(Ent, 3026) Then Exit Sub
        Dim Text As New List(Of String) From {Indent & O.Kind, PropGetStr(Ent, 3013)}
        If O.Kind = "BlockRef" AndAlso Obj(PropGetHandle(Ent, 3110)) IsNot Nothing Then Text.Add(Objects(PropGetHandle(Ent, 3110)).Name)
        For Each Id In GeometryIds.Where(Function(i) O.Props.ContainsKey(i))
            Text.Add(PropGetFloat(Ent, Id).ToString("0.###", CultureInfo.InvariantCulture))
        Next
        For i As Integer = 0 To O.Vertices.Count - 1
            Text.Add(O.Vertices(i).ToString("0.###", CultureInfo.InvariantCulture))
        Next
        If O.Props.ContainsKey(3106) Then Text.Add(PropGetStr(Ent, 3106))
        Lines.Add(String.Join("; ", Text))
        If O.Kind = "BlockRef" AndAlso Obj(PropGetHandle(Ent, 3110)) IsNot Nothing Then
            For Each Child In Objects(PropGetHandle(Ent, 3110)).Entities
                WriteEntity(Lines, Child, Indent & "  ")
            Next
        End If
    End Sub
#End Region

#Region "Entities"
    Public Function BlockAddLine(ByVal hBlock As Integer, ByVal X1 As Double, ByVal Y1 As Double, ByVal X2 As Double, ByVal Y2 As Double) As Integer
        Return AddEntity(hBlock, "Line", X1, Y1, X2, Y2)
    End Function

    Public Function BlockAddCircle(ByVal hBlock As Integer, ByVal X As Double, ByVal Y As Double, ByVal Radius As Double, ByVal Filled As Integer) As Integer
        Return AddEntity(hBlock, "Circle", X, Y, 0, 0, Radius)
    End Function

    Public Function BlockAddArc(ByVal hBlock As Integer, ByVal X As Double, ByVal Y As Double, ByVal Radius As Double, ByVal StartAngle As Double, ByVal Sweep As Double) As Integer
        Return AddEntity(hBlock, "Arc", X, Y, 0, 0, Radius, StartAngle, Sweep)
    End Function

    Public Function BlockAddRect(ByVal hBlock As Integer, ByVal X As Double, ByVal Y As Double, ByVal Width As Double, ByVal Height As Double, ByVal Angle As Double, ByVal Filled As Integer) As Integer
        Return AddEntity(hBlock, "Rect", X, Y, Width, Height, 0, Angle)
    End Function

    Public Function BlockAddText2(ByVal hBlock As Integer, ByVal Text As String, ByVal X As Double, ByVal Y As Double, ByVal Align As Integer, ByVal Height As Double, ByVal WScale As Double, ByVal Angle As Double, ByVal Oblique As Double) As Integer
        Return AddText(AddEntity(hBlock, "Text", X, Y, 0, 0, 0, Angle), Text, Height)
    End Function

    Public Function BlockAddTextWin2(ByVal hBlock As Integer, ByVal Text As String, ByVal X As Double, ByVal Y As Double, ByVal Align As Integer, ByVal Height As Double, ByVal WScale As Double, ByVal Angle As Double, ByVal Oblique As Double) As Integer
        Return AddText(AddEntity(hBlock, "Text", X, Y, 0, 0, 0, Angle), Text, Height)
    End Function

    Public Function BlockAddMText(ByVal hBlock As Integer, ByVal Text As String, ByVal X As Double, ByVal Y As Double, ByVal Width As Double, ByVal Align As Integer, ByVal Angle As Double, ByVal Height As Double, ByVal Spacing As Double) As Integer
        Return AddText(AddEntity(hBlock, "MText", X, Y, 0, 0, 0, Angle), Text, Height)
    End Function

    Private Function AddText(ByVal Hdl As Integer, ByVal Text As String, ByVal Height As Double) As Integer
        If Hdl = 0 Then Return 0
        Objects(Hdl).Props(3106) = Text
        Objects(Hdl).Props(3107) = Height
        Return Hdl
    End Function

    Public Function BlockAddBlockRef(ByVal hBlock As Integer, ByVal hBlockDef As Integer, ByVal X As Double, ByVal Y As Double, ByVal Scale As Double, ByVal Angle As Double) As Integer
        ' A reference to a block that does not exist is not made.
        If Obj(hBlockDef) Is Nothing OrElse Obj(hBlockDef).Kind <> "Block" Then Return 0
        Dim Hdl As Integer = AddEntity(hBlock, "BlockRef", X, Y, 0, 0, 0, Angle, 0, Scale)
        If Hdl <> 0 Then Objects(Hdl).Props(3110) = hBlockDef
        Return Hdl
    End Function

    Public Function BlockAddPolyline(ByVal hBlock As Integer, ByVal Flags As Integer, ByVal Closed As Integer, ByVal Filled As Integer) As Integer
        Return AddEntity(hBlock, "Polyline")
    End Function

    Public Function PlineAddVer(ByVal hPline As Integer, ByVal Flags As Integer, ByVal X As Double, ByVal Y As Double) As Integer
        If Obj(hPline) Is Nothing Then Return 0
        Objects(hPline).Vertices.AddRange({X, Y})
        Return hPline
    End Function

    Public Function BlockGetFirstEnt(ByVal hBlock As Integer) As Integer
        Return BlockGetNextEnt(hBlock, 0)
    End Function

    ''' <summary>
    ''' The live entity that follows hEnt in the block (the first one when hEnt is 0), or 0.
    ''' </summary>
    Public Function BlockGetNextEnt(ByVal hBlock As Integer, ByVal hEnt As Integer) As Integer
        If Obj(hBlock) Is Nothing Then Return 0
        Dim Ents As List(Of Integer) = Objects(hBlock).Entities
        For i As Integer = If(hEnt = 0, 0, Ents.IndexOf(hEnt) + 1) To Ents.Count - 1
            If i >= 0 AndAlso Not Objects(Ents(i)).Erased Then Return Ents(i)
        Next
        Return 0
    End Function

    Public Sub EntErase(ByVal hEnt As Integer, ByVal Erased As Boolean)
        If Obj(hEnt) IsNot Nothing Then Objects(hEnt).Erased = Erased
    End Sub

    Public Sub BlockPurge(ByVal hBlock As Integer)
        If Obj(hBlock) Is Nothing Then Exit Sub
        For Each Ent In Objects(hBlock).Entities.Where(Function(h) Objects(h).Erased).ToList
            Remove(Ent)
        Next
    End Sub

    Public Sub BlockClear(ByVal hBlock As Integer, ByVal Flags As Integer)
        If Obj(hBlock) Is Nothing Then Exit Sub
        For Each Ent In Objects(hBlock).Entities.ToArray
            Remove(Ent)
        Next
    End Sub

    Public Sub EntToBottom(ByVal hEnt As Integer)
        Dim O As LcObject = Obj(hEnt)
        If O Is Nothing OrElse Obj(O.Owner) Is Nothing Then Exit Sub
        Objects(O.Owner).Entities.Remove(hEnt)
        Objects(O.Owner).Entities.Insert(0, hEnt)
    End Sub

    Public Sub EntToAbove(ByVal hEnt As Integer, ByVal hOther As Integer)
        Dim O As LcObject = Obj(hEnt)
        If O Is Nothing OrElse Obj(O.Owner) Is Nothing OrElse Not Objects(O.Owner).Entities.Contains(hOther) Then Exit Sub
        Objects(O.Owner).Entities.Remove(hEnt)
        Objects(O.Owner).Entities.Insert(Objects(O.Owner).Entities.IndexOf(hOther) + 1, hEnt)
    End Sub
#End Region

#Region "Properties"
    Public Sub PropPutInt(ByVal Hdl As Integer, ByVal Id As Integer, ByVal Value As Integer)
        If Obj(Hdl) IsNot Nothing Then Objects(Hdl).Props(Id) = Value
    End Sub

    Public Sub PropPutBool(ByVal Hdl As Integer, ByVal Id As Integer, ByVal Value As Boolean)
        If Obj(Hdl) IsNot Nothing Then Objects(Hdl).Props(Id) = Value
    End Sub

    Public Sub PropPutFloat(ByVal Hdl As Integer, ByVal Id As Integer, ByVal Value As Double)
        If Obj(Hdl) IsNot Nothing Then Objects(Hdl).Props(Id) = Value
    End Sub

    Public Sub PropPutStr(ByVal Hdl As Integer, ByVal Id As Integer, ByVal Value As String)
        If Obj(Hdl) IsNot Nothing Then Objects(Hdl).Props(Id) = Value
    End Sub

    Private Function Prop(ByVal Hdl As Integer, ByVal Id As Integer) As Object
        Dim O As LcObject = Obj(Hdl)
        If O Is Nothing Then Return Nothing
        ' A window answers for its view: 1367/1368 are the view's width and height.
        If O.Kind = "Window" AndAlso (Id = 1367 OrElse Id = 1368) AndAlso Obj(PropGetHandle(Hdl, 517)) IsNot Nothing Then
            Return PropGetFloat(PropGetHandle(Hdl, 517), If(Id = 1367, 1371, 1372)) - PropGetFloat(PropGetHandle(Hdl, 517), If(Id = 1367, 1369, 1370))
        End If
        Dim Value As Object = Nothing
        O.Props.TryGetValue(Id, Value)
        Return Value
    End Function

    Public Function PropGetHandle(ByVal Hdl As Integer, ByVal Id As Integer) As Integer
        Return CInt(If(Prop(Hdl, Id), 0))
    End Function

    Public Function PropGetBool(ByVal Hdl As Integer, ByVal Id As Integer) As Boolean
        Return CBool(If(Prop(Hdl, Id), False))
    End Function

    Public Function PropGetFloat(ByVal Hdl As Integer, ByVal Id As Integer) As Double
        Return CDbl(If(Prop(Hdl, Id), 0))
    End Function

    Public Function PropGetStr(ByVal Hdl As Integer, ByVal Id As Integer) As String
        Return CStr(If(Prop(Hdl, Id), ""))
    End Function
#End Region

#Region "Windows, views and events"
    ''' <summary>
    ''' A plain Panel put at X, Y (W by H) in the window whose handle is hParent. Its mouse and key
    ''' events go to the registered procedures, the point turned into drawing coordinates.
    ''' </summary>
    Public Function CreateWindow(ByVal hParent As IntPtr, ByVal Style As Integer, ByVal X As Integer, ByVal Y As Integer, ByVal W As Integer, ByVal H As Integer) As Integer
        Dim Hdl As Integer = Add("Window", 0)
        Dim Pnl As New Panel With {.Left = X, .Top = Y, .Width = W, .Height = H, .BackColor = Color.White}
        Objects(Hdl).Panel = Pnl
        Dim Parent As Control = Control.FromHandle(hParent)
        If Parent IsNot Nothing Then
            Parent.Controls.Add(Pnl)
        End If
        AddHandler Pnl.MouseMove, Sub(s, e) If Enabled AndAlso ProcMouseMove IsNot Nothing Then ProcMouseMove(Hdl, e.Button, 0, ToX(Hdl, e.X), ToY(Hdl, e.Y))
        AddHandler Pnl.MouseDown, Sub(s, e)
                                      Pnl.Focus()
                                      If Enabled AndAlso ProcMouseDown IsNot Nothing Then ProcMouseDown(Hdl, e.Button, 0, ToX(Hdl, e.X), ToY(Hdl, e.Y))
                                  End Sub
        AddHandler Pnl.MouseUp, Sub(s, e) If Enabled AndAlso ProcMouseUp IsNot Nothing Then ProcMouseUp(Hdl, e.Button, 0, ToX(Hdl, e.X), ToY(Hdl, e.Y))
        AddHandler Pnl.MouseDoubleClick, Sub(s, e) If Enabled AndAlso ProcMouseDblClk IsNot Nothing Then ProcMouseDblClk(Hdl, e.Button, 0, ToX(Hdl, e.X), ToY(Hdl, e.Y))
        AddHandler Pnl.KeyDown, Sub(s, e) If Enabled AndAlso ProcKeyDown IsNot Nothing Then ProcKeyDown(Hdl, e.KeyCode, 0)
        Return Hdl
    End Function

    Public Sub DeleteWindow(ByVal hWnd As Integer)
        If Obj(hWnd) Is Nothing Then Exit Sub
        If Objects(hWnd).Panel IsNot Nothing Then Objects(hWnd).Panel.Dispose()
        Objects.Remove(hWnd)
    End Sub

    Public Sub WndResize(ByVal hWnd As Integer, ByVal X As Integer, ByVal Y As Integer, ByVal W As Integer, ByVal H As Integer)
        If Obj(hWnd) IsNot Nothing AndAlso Objects(hWnd).Panel IsNot Nothing Then Objects(hWnd).Panel.SetBounds(X, Y, Math.Max(W, 1), Math.Max(H, 1))
    End Sub

    ''' <summary>
    ''' The window's panel (Nothing when the handle is no window).
    ''' </summary>
    Public Function WndGetPanel(ByVal hWnd As Integer) As Panel
        Return If(Obj(hWnd) Is Nothing, Nothing, Objects(hWnd).Panel)
    End Function

    Private Function ToX(ByVal hWnd As Integer, ByVal Px As Integer) As Double
        Dim View As Integer = PropGetHandle(hWnd, 517)
        Return PropGetFloat(View, 1369) + Px * (PropGetFloat(View, 1371) - PropGetFloat(View, 1369)) / Math.Max(Objects(hWnd).Panel.Width, 1)
    End Function

    Private Function ToY(ByVal hWnd As Integer, ByVal Py As Integer) As Double
        Dim View As Integer = PropGetHandle(hWnd, 517)
        Return PropGetFloat(View, 1372) - Py * (PropGetFloat(View, 1372) - PropGetFloat(View, 1370)) / Math.Max(Objects(hWnd).Panel.Height, 1)
    End Function

    Private Sub SetRect(ByVal hView As Integer, ByVal Xmin As Double, ByVal Ymin As Double, ByVal Xmax As Double, ByVal Ymax As Double)
        If Obj(hView) Is Nothing Then Exit Sub
        Objects(hView).Props(1369) = Xmin
        Objects(hView).Props(1370) = Ymin
        Objects(hView).Props(1371) = Xmax
        Objects(hView).Props(1372) = Ymax
    End Sub

    Public Sub ViewSetRect(ByVal hView As Integer, ByVal X As Double, ByVal Y As Double, ByVal W As Double, ByVal H As Double)
        SetRect(hView, X - W / 2, Y - H / 2, X + W / 2, Y + H / 2)
    End Sub

    Public Sub WndZoomRect(ByVal hWnd As Integer, ByVal Xmin As Double, ByVal Ymin As Double, ByVal Xmax As Double, ByVal Ymax As Double)
        SetRect(PropGetHandle(hWnd, 517), Xmin, Ymin, Xmax, Ymax)
    End Sub

    ''' <summary>
    ''' Command 403 fits the view to the points of the model space.
    ''' </summary>
    Public Sub WndExeCommand(ByVal hWnd As Integer, ByVal Command As Integer, ByVal Param As Integer)
        If Command <> 403 OrElse Obj(hWnd) Is Nothing Then Exit Sub
        Dim Xs As New List(Of Double), Ys As New List(Of Double)
        For Each Ent In Objects(PropGetHandle(PropGetHandle(hWnd, 1), 539)).Entities
            For Each Pair In {({3100, 3101}), ({3102, 3103})}
                If Objects(Ent).Props.ContainsKey(Pair(0)) AndAlso (Pair(0) = 3100 OrElse Objects(Ent).Kind = "Line") Then
                    Xs.Add(PropGetFloat(Ent, Pair(0)))
                    Ys.Add(PropGetFloat(Ent, Pair(1)))
                End If
            Next
        Next
        If Xs.Count > 0 Then WndZoomRect(hWnd, Xs.Min - 50, Ys.Min - 50, Xs.Max + 50, Ys.Max + 50)
    End Sub

    Public Sub DrwRegenViews(ByVal hDrw As Integer, ByVal hEnt As Integer)
        If Not Enabled OrElse ProcRegen Is Nothing Then Exit Sub
        For Each Wnd In Objects.Where(Function(p) p.Value.Kind = "Window" AndAlso PropGetHandle(p.Key, 1) = hDrw).Select(Function(p) p.Key).ToList
            ProcRegen(Wnd)
        Next
    End Sub

    Public Sub WndRedraw(ByVal hWnd As Integer)
        If Obj(hWnd) IsNot Nothing AndAlso Objects(hWnd).Panel IsNot Nothing Then Objects(hWnd).Panel.Invalidate()
    End Sub

    ''' <summary>
    ''' Writes a blank white BMP of (Xmax - Xmin) * Scale by (Ymax - Ymin) * Scale pixels and
    ''' returns its width, or 0 when that size is empty or too large.
    ''' </summary>
    Public Function ViewRasterize(ByVal hView As Integer, ByVal FileName As String, ByVal Xmin As Double, ByVal Ymin As Double, ByVal Xmax As Double, ByVal Ymax As Double, ByVal Scale As Double) As Integer
        Dim W As Double = (Xmax - Xmin) * Scale
        Dim H As Double = (Ymax - Ymin) * Scale
        If Double.IsNaN(W) OrElse Double.IsNaN(H) OrElse W < 1 OrElse H < 1 OrElse W > 20000 OrElse H > 20000 Then Return 0
        Using Bmp As New Bitmap(CInt(W), CInt(H))
            Using G As Graphics = Graphics.FromImage(Bmp)
                G.Clear(Color.White)
            End Using
            Bmp.Save(FileName.Replace("\"c, Path.DirectorySeparatorChar), Imaging.ImageFormat.Bmp)
        End Using
        Return CInt(W)
    End Function

    Public Sub EventsEnable(ByVal Enable As Integer)
        Enabled = (Enable <> 0)
    End Sub

    Public Sub SetEventProc(ByVal Proc As F_MOUSEMOVE)
        ProcMouseMove = Proc
    End Sub

    Public Sub SetEventProc(ByVal Proc As F_MOUSEDOWN)
        ProcMouseDown = Proc
    End Sub

    Public Sub SetEventProc(ByVal Proc As F_MOUSEUP)
        ProcMouseUp = Proc
    End Sub

    Public Sub SetEventProc(ByVal Proc As F_MOUSEDBLCLK)
        ProcMouseDblClk = Proc
    End Sub

    Public Sub SetEventProc(ByVal Proc As F_KEYDOWN)
        ProcKeyDown = Proc
    End Sub

    Public Sub SetEventProc(ByVal Proc As F_REGEN)
        ProcRegen = Proc
    End Sub
#End Region

End Module
