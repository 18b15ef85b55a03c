Option Explicit On
Option Strict On

Imports System.Math
Imports System.ComponentModel
Imports System.Windows.Forms
Imports PGGeodesy
Imports NavObjects
Imports Lcad
Imports Declarations
Imports Constantes
Imports Fonctions
Imports KEY_SAVE

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

#Region "Declaration of global variables"

    'Prevent moving an object several time
    Private MovingObjectsInProcess As Boolean
    ''' <summary>
    ''' This flag is Public, so code outside this form can set it. The MovingObjectsInProcess
    ''' guard above is private and cannot be set that way.
    ''' </summary>
    Public RefreshMove As Boolean

    'Geodetic library
    Public GeoCalc As GeodeticCalculation

    'Boolean to prevent reentring in form during loading
    Private LoadingForm As Boolean

    'Lcad Evènements
    Private EventMouseMove As Lcad.F_MOUSEMOVE
    ''' <summary>
    ''' While the form is alive, these fields keep the event objects referenced, so they are not
    ''' released as long as the form holds them.
    ''' </summary>
    Private EventMouseDown As Lcad.F_MOUSEDOWN
    Private EventMouseUp As Lcad.F_MOUSEUP
    Private EventMouseDblClk As Lcad.F_MOUSEDBLCLK
    Private EventKeyDown As Lcad.F_KEYDOWN
    Private EventRegen As Lcad.F_REGEN

    'Lcad Graphical styles
    Private HdlStyle As Integer
    Private HdlFTStyle As Integer

    'List of Connections possibilities
    Private ConnexionPoints As List(Of String)

    'List of selection mode
    Private ListSelectionMode As List(Of System.Windows.Forms.RadioButton)

    'Current selected object from tug list / Tug (assists or push-boats)
    Private SelectedTug As Byte

    'Current selected anchor from anchor list
    Private SelectedAnchor As Byte

    'Cursor movement and position
    Private CursorON As Boolean                             'Cursor position
    Private CursorDist As Double                            'Cursor range to barge origin
    Private CursorBrg As Double                             'Cursor bearing to barge origin
    Private CursorOrigin As GeoPoint                        'Point from which range and bearing are computed
    Private CursorMouse As GeoPoint                         'Mouse position (in lat long)
    Private OriginE As Double                               'Origin (active) Easting in scapd
    Private OriginN As Double                               'Origin (active) Northing in scapd
    Private MidCursorX As Double
    Private MidCursorY As Double

    'XY global variable
    Private AutoCenter As Boolean

    'Graphical object to display
    Private NewDisplay As GraphObjectFromFile

    'Graphic display 
    Private DisplayCRPCoord As Boolean
    Private DisplayAnchorCoord As Boolean
    Private DisplayTugCoord As Boolean
    Private DisplayAnchorLenghtBrg As Boolean
    Private DisplayMLBDistance As Boolean
    Private DisplayBargeHeading As Boolean

    'ID of lin types Ltscale
    Private HdlLineTypeDashed As Integer

    'Constants colors
    Private CstColorEnable As System.Drawing.Color
    ''' <summary>
    ''' System.Drawing.Color is a value type, so each control that is given one of these colours
    ''' gets its own copy. Changing a field later does not recolour controls that were already
    ''' set.
    ''' </summary>
    Private CstColorDisable As System.Drawing.Color
    Private CstColorNeutral As System.Drawing.Color

    'Binding sources for Gyro control and moving functions
    Private BindHdg As BindingSource
    Private BindEasting As BindingSource
    Private BindNorthing As BindingSource

    'Runlines
    Private Runlines As List(Of DefRunline)
    Private RlnFunction As RlnFunctions
    Private Curseur As RunlineCursor
    ''' <summary>
    ''' Single keeps only about seven significant digits. For example, 12345.678 is stored and
    ''' shown as 12345.68, so these bounds and any Kp compared with them are rounded to that
    ''' precision.
    ''' </summary>
    Private MinKp As Single
    Private MaxKp As Single

    'Runline wizard
    Private WizardOn As Boolean
    ''' <summary>
    ''' The wizard settings are Single as well, so they have the same precision limit as MinKp
    ''' and MaxKp.
    ''' </summary>
    Private WizardStartKp As Single
    Private WizardEndKp As Single
    Private WizardDOL As Single
    Private WizardSpacing As Single

    'Anchor to display for Graphic
    Private CurrentAnchor As Byte

    'MLB class
    Private MLBCollec As MLBClass
    Private MLBList As List(Of MLBClass)

    'Define the selection mode of the object selected in ribbon group buttons
    Public SelectMode As FrmMain.CstSelectMode

    'Boolean to define if close process come from click on exit menu
    Public CloseFromMenu As Boolean

    'Clipboard for DefBarge
    Private ClipboardStep As DefBarge

#End Region

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

End Class
