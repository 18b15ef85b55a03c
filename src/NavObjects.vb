Imports System.Math
Imports System.Xml.Serialization

Namespace NavObjects

    ''' <summary>
    ''' A shape or line read from a file and the drawing handles made from it.
    ''' </summary>
    Public Class GraphObjectFromFile
        Public Property Name As String
        Public Property ShortName As String
        Public Property PathName As String
        Public Property LongName As String
        Public Property HdlBlockDef As Integer
        Public Property HdlBlockGhostDef As Integer
        Public Property HdlBlockDefTempo As Integer
        Public Property HdlRef As Integer
        Public Property HdlRefTempo As Integer
    End Class

    ''' <summary>
    ''' A point of the barge given by dX (metres, + to starboard) and dY (metres, + forward) from
    ''' the CRP. The barge fills in Easting, Northing and Heading when it is placed.
    ''' </summary>
    Public Class DefBasicOffset
        Public Property Nom As String = ""
        Public Property dX As Double
        Public Property dY As Double
        Public Property Heading As Double
        Public Property HeadingCad As Double
        Public Property Easting As Double
        Public Property Northing As Double
        ''' <summary>
        ''' True once Easting and Northing were typed or placed: the next barge refresh puts the
        ''' CRP so that this offset stands there, then clears it.
        ''' </summary>
        <XmlIgnore()> Public Property IsDirty As Boolean
    End Class

    ''' <summary>
    ''' A mid-line buoy, Distance metres from its anchor towards the fairlead.
    ''' </summary>
    Public Class DefMLB
        Public Property Distance As Single
        Public Property Hdl As Integer
        Public Property HdlFTRange As Integer
    End Class

    ''' <summary>
    ''' What both anchors and tugs share: a position linked by Range and bearing to a point of the
    ''' barge (ConnectedObject).
    ''' </summary>
    Public MustInherit Class DefLinkedObject
        Public Property Nom As String = ""
        Public Property Connected As Boolean
        Public Property ConnectedObject As DefBasicOffset
        Public Property ConnectedObjectIndex As Byte
        Public Property Range As Double
        Public Property BearingRelative As Double
        Public Property BearingTrue As Double
        Public Property FromBrgRelative As Boolean
        <XmlIgnore()> Public Property IsDirty As Boolean
        Public Property HdlCoordE As Integer
        Public Property HdlCoordN As Integer
        Public Property HdlFTCoord As Integer
        Public Property HdlFTName As Integer
        Public Property HdlInfoLine As Integer
        Public Property HdlLine As Integer

        ''' <summary>
        ''' True once the position was given or computed; until then the object has no place to
        ''' stay at, and the barge places it from its Range and relative bearing.
        ''' </summary>
        Protected Placed As Boolean

        Public Enum cstRefreshNeeded
            noneed
            NortheastChanged
            RangeBearingChanged
        End Enum

        Private _NeedRefresh As cstRefreshNeeded
        ''' <summary>
        ''' Setting the flag does the work at once: NortheastChanged recomputes Range and bearings
        ''' from Easting/Northing, RangeBearingChanged the position from Range and bearing.
        ''' </summary>
        <XmlIgnore()> Public Property NeedRefresh As cstRefreshNeeded
            Get
                Return _NeedRefresh
            End Get
            Set(ByVal value As cstRefreshNeeded)
                _NeedRefresh = value
                If value = cstRefreshNeeded.NortheastChanged Then CalcRangeBearing()
                If value = cstRefreshNeeded.RangeBearingChanged Then CalcPosition(FromBrgRelative)
            End Set
        End Property

        Protected MustOverride Property PosE As Double
        Protected MustOverride Property PosN As Double

        ''' <summary>
        ''' Range and bearings from the connection point to the present position.
        ''' </summary>
        Protected Sub CalcRangeBearing()
            If ConnectedObject Is Nothing Then Exit Sub
            Dim R, B As Double
            GeoCalc.CalcDistBrgFromP1P2(ConnectedObject.Easting, ConnectedObject.Northing, PosE, PosN, R, B, True)
            Range = R
            BearingTrue = B
            BearingRelative = Bearing180(B - ConnectedObject.Heading)
            Bearings()
        End Sub

        ''' <summary>
        ''' Position Range along the true bearing from the connection point; the true bearing comes
        ''' from the relative one when FromRelative is True, else the relative one from the true.
        ''' </summary>
        Protected Sub CalcPosition(ByVal FromRelative As Boolean)
            If ConnectedObject Is Nothing Then Exit Sub
            If FromRelative Then
                BearingTrue = Bearing360(ConnectedObject.Heading + BearingRelative)
            Else
                BearingRelative = Bearing180(BearingTrue - ConnectedObject.Heading)
            End If
            Dim E, N As Double
            GeoCalc.CalcP2FromP1dXdYBrg(ConnectedObject.Easting, ConnectedObject.Northing, E, N, 0, Range, BearingTrue, True)
            PosE = E
            PosN = N
            Bearings()
        End Sub

        Protected Overridable Sub Bearings()
        End Sub

        Public Shared Function Bearing360(ByVal Brg As Double) As Double
            Brg = Brg Mod 360
            Return If(Brg < 0, Brg + 360, Brg)
        End Function

        Public Shared Function Bearing180(ByVal Brg As Double) As Double
            Brg = Bearing360(Brg)
            Return If(Brg > 180, Brg - 360, Brg)
        End Function

        ''' <summary>
        ''' Called by the barge when it moves or turns: follow it, keeping Range and relative
        ''' bearing, or stay and take the new Range and bearings. A dirty object was just placed
        ''' by hand, so it keeps its place.
        ''' </summary>
        Friend Sub FollowBarge(ByVal Follow As Boolean)
            If (Follow And Not IsDirty) Or Not Placed Then CalcPosition(True) Else CalcRangeBearing()
            IsDirty = False
        End Sub
    End Class

    Public Class DefAnchor
        Inherits DefLinkedObject

        Private _Easting, _Northing As Double
        Public Property Easting As Double
            Get
                Return _Easting
            End Get
            Set(ByVal value As Double)
                _Easting = value
                Placed = True
            End Set
        End Property

        Public Property Northing As Double
            Get
                Return _Northing
            End Get
            Set(ByVal value As Double)
                _Northing = value
                Placed = True
            End Set
        End Property

        Public Property BearingCad As Double
        Public Property Dashed As Boolean
        Public Property MLB As New List(Of DefMLB)
        Public Property HdlCircle As Integer
        Public Property HdlFTInfoLine As Integer

        Protected Overrides Property PosE As Double
            Get
                Return Easting
            End Get
            Set(ByVal value As Double)
                Easting = value
            End Set
        End Property

        Protected Overrides Property PosN As Double
            Get
                Return Northing
            End Get
            Set(ByVal value As Double)
                Northing = value
            End Set
        End Property

        Protected Overrides Sub Bearings()
            BearingCad = ((450 - BearingTrue) Mod 360) * PI / 180
        End Sub
    End Class

    Public Class DefTug
        Inherits DefLinkedObject

        Public Property Shape As New GraphObjectFromFile
        Private _EastingRef, _NorthingRef As Double
        Public Property EastingRef As Double
            Get
                Return _EastingRef
            End Get
            Set(ByVal value As Double)
                _EastingRef = value
                Placed = True
            End Set
        End Property

        Public Property NorthingRef As Double
            Get
                Return _NorthingRef
            End Get
            Set(ByVal value As Double)
                _NorthingRef = value
                Placed = True
            End Set
        End Property

        Public Property ConnectedObjectName As String = ""

        Private _Heading As Double
        Public Property Heading As Double
            Get
                Return _Heading
            End Get
            Set(ByVal value As Double)
                _Heading = Bearing360(value)
            End Set
        End Property

        ''' <summary>
        ''' Drawing angle of the tug shape (radians, counter-clockwise; the shape's bow points up).
        ''' </summary>
        Public ReadOnly Property HeadingCad As Double
            Get
                Return ((360 - Heading) Mod 360) * PI / 180
            End Get
        End Property

        Protected Overrides Property PosE As Double
            Get
                Return EastingRef
            End Get
            Set(ByVal value As Double)
                EastingRef = value
            End Set
        End Property

        Protected Overrides Property PosN As Double
            Get
                Return NorthingRef
            End Get
            Set(ByVal value As Double)
                NorthingRef = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' The barge of one step: its CRP (EastingRef, NorthingRef), heading, offsets (fairleads
    ''' first, then the CRP at index NbFairleads, then the user's offsets), anchors and tugs.
    ''' </summary>
    Public Class DefBarge

        ''' <summary>
        ''' What follows the barge when it moves: bit 1 the anchors, bit 2 the tugs.
        ''' </summary>
        Public Enum cstMoveOther
            None = 0
            Move_anchor_too = 1
            Move_Tugs_too = 2
            Move_Tugs_and_Anchors_too = 3
        End Enum

        Public Property Nom As String = ""
        Public Property Shape As New GraphObjectFromFile
        Public Property EastingRef As Double
        Public Property NorthingRef As Double

        Private _Heading As Double
        ''' <summary>
        ''' Degrees, clockwise from grid north, 0 to less than 360.
        ''' </summary>
        Public Property Heading As Double
            Get
                Return _Heading
            End Get
            Set(ByVal value As Double)
                _Heading = DefLinkedObject.Bearing360(value)
            End Set
        End Property

        Public ReadOnly Property HeadingCad As Double
            Get
                Return ((360 - Heading) Mod 360) * PI / 180
            End Get
        End Property

        Public Property MoveChilds As cstMoveOther
        Public Property Offsets As New List(Of DefBasicOffset)
        Public Property Fairleads As New List(Of DefBasicOffset)
        Public Property Anchors As New List(Of DefAnchor)
        Public Property Tugs As New List(Of DefTug)
        Public Property HdlCoordE As Integer
        Public Property HdlCoordN As Integer
        Public Property HdlFTCoord As Integer
        Public Property HdlFTHdg As Integer
        Public Property HdlFTName As Integer

        ''' <summary>
        ''' Setting it to True places everything at once: an offset whose IsDirty is set puts the
        ''' CRP so that it stands where it was typed; every offset then takes its place from the
        ''' CRP and heading; anchors and tugs follow the barge or stay, as MoveChilds says.
        ''' </summary>
        <XmlIgnore()> Public Property IsDirty As Boolean
            Get
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then Refresh()
            End Set
        End Property

        Private Sub Refresh()
            Dim Placed As DefBasicOffset = Offsets.FirstOrDefault(Function(o) o.IsDirty)
            If Placed IsNot Nothing Then
                GeoCalc.CalcP2FromP1dXdYBrg(Placed.Easting, Placed.Northing, EastingRef, NorthingRef, -Placed.dX, -Placed.dY, Heading, True)
                Placed.IsDirty = False
            End If
            ' Fairleads are listed twice (Fairleads and the start of Offsets) and may be distinct
            ' objects after a copy, so both lists are placed.
            For Each Offset In Offsets.Concat(Fairleads)
                Dim E, N As Double
                GeoCalc.CalcP2FromP1dXdYBrg(EastingRef, NorthingRef, E, N, Offset.dX, Offset.dY, Heading, True)
                Offset.Easting = E
                Offset.Northing = N
                Offset.Heading = Heading
                Offset.HeadingCad = HeadingCad
            Next
            For Each Linked As DefLinkedObject In Anchors.Cast(Of DefLinkedObject).Concat(Tugs)
                If Linked.ConnectedObjectIndex < Offsets.Count Then Linked.ConnectedObject = Offsets(Linked.ConnectedObjectIndex)
            Next
            For Each Anchor In Anchors
                Anchor.FollowBarge((MoveChilds And cstMoveOther.Move_anchor_too) <> 0)
            Next
            For Each Tug In Tugs
                Tug.FollowBarge((MoveChilds And cstMoveOther.Move_Tugs_too) <> 0)
            Next
        End Sub

    End Class

End Namespace
