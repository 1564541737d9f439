' Holds the state of a main window that mirrors a Phidgets InterfaceKit board with eight analog
' inputs, eight digital inputs and eight relay outputs, each shown through designer controls and
' through parallel arrays of labels, flags, names, ranges and sensor types. The per-channel arrays
' share one index, so element n of every T_EA_, T_EL_ or T_SL_ array and of its named counterpart
' describes the same channel; code that reads or writes a channel in one array must use that same
' index in the others. Alongside the channels it keeps the board and manager objects, log-file
' status, mail settings, the selected configuration rows, simulation and server flags, a list of
' doors, and culture and resource objects for displayed text. Every field initializer runs while
' the instance is built, before the constructor body calls InitializeComponent, and Dispose
' releases the component container before the base form.
Option Explicit On
Imports System.Threading
Imports System.Math
Imports System.Data.SqlClient
Imports System.Data.Common
Imports System.Management
Imports System.IO.File
Imports System.IO.Ports
Imports System.Drawing.Printing
Imports System.Configuration.ConfigurationManager
Imports System.Windows.Forms.CheckedListBox
Imports System.Net.Mail
Imports Phidgets
Imports Phidgets.Events

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region "Déclaration des variables active Ph"

    ''' <summary>
    ''' Declared with Dim at class level, so it is private to this form; it starts as Nothing rather
    ''' than an empty string, so it must be tested for Nothing before any string member is called on
    ''' it.
    ''' </summary>
    Dim _pendingMessage As String

#End Region

#Region "Déclaration Board"

    ''' <summary>
    ''' Dispose releases this container only when it is not Nothing, so leaving it unassigned is
    ''' harmless at shutdown.
    ''' </summary>
    Private _components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Controls are declared WithEvents so that handlers bound with Handles clauses follow whatever
    ''' object the field holds; assigning a new control to one of these fields moves those handlers
    ''' to the new object.
    ''' </summary>
    Friend WithEvents sectionLabel3 As System.Windows.Forms.Label
    Friend WithEvents sectionLabel4 As System.Windows.Forms.Label
    Friend WithEvents sectionLabel5 As System.Windows.Forms.Label
    Friend WithEvents nameLabel As System.Windows.Forms.Label
    Friend WithEvents statusTextLabel As System.Windows.Forms.Label
    Friend WithEvents analogInput0Label As System.Windows.Forms.Label
    Friend WithEvents analogInput1Label As System.Windows.Forms.Label
    Friend WithEvents analogInput2Label As System.Windows.Forms.Label
    Friend WithEvents analogInput3Label As System.Windows.Forms.Label
    Friend WithEvents analogInput4Label As System.Windows.Forms.Label
    Friend WithEvents analogInput5Label As System.Windows.Forms.Label
    Friend WithEvents analogInput6Label As System.Windows.Forms.Label
    Friend WithEvents analogInput7Label As System.Windows.Forms.Label
    Friend WithEvents testButton5 As System.Windows.Forms.Button
    Friend WithEvents serialNumberLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' Two separate fields of the same typed dataset class; unless both are made to point at one
    ''' object, rows filled into one are not visible through the other.
    ''' </summary>
    Friend WithEvents dataset11 As Dataset1
    Friend WithEvents dataset1 As Dataset1
    Friend WithEvents dataView1 As System.Data.DataView
    Friend WithEvents logoButton As System.Windows.Forms.Button
    Friend WithEvents analogInput2TextLabel As System.Windows.Forms.Label
    Friend WithEvents analogInput3TextLabel As System.Windows.Forms.Label
    Friend WithEvents analogInput4TextLabel As System.Windows.Forms.Label
    Friend WithEvents analogInput5TextLabel As System.Windows.Forms.Label
    Friend WithEvents analogInput6TextLabel As System.Windows.Forms.Label
    Friend WithEvents analogInput1TextLabel As System.Windows.Forms.Label
    Friend WithEvents analogInput0TextLabel As System.Windows.Forms.Label
    Friend WithEvents analogInput7TextLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' Windows Forms timers raise Tick on the UI thread, so their handlers can update the labels
    ''' below directly without Invoke.
    ''' </summary>
    Friend WithEvents timer1 As System.Windows.Forms.Timer
    Friend WithEvents dataset31 As Dataset3
    Friend WithEvents label1 As System.Windows.Forms.Label
    Friend WithEvents cardConfigComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents dataView2 As System.Data.DataView
    Friend WithEvents label7 As System.Windows.Forms.Label
    Friend WithEvents configButton As System.Windows.Forms.Button
    Friend WithEvents analogInputsLabel As System.Windows.Forms.Label
    Friend WithEvents label8 As System.Windows.Forms.Label
    Friend WithEvents label6 As System.Windows.Forms.Label
    Friend WithEvents label9 As System.Windows.Forms.Label
    Friend WithEvents label10 As System.Windows.Forms.Label
    Friend WithEvents label11 As System.Windows.Forms.Label
    Friend WithEvents label12 As System.Windows.Forms.Label
    Friend WithEvents label13 As System.Windows.Forms.Label
    Friend WithEvents label14 As System.Windows.Forms.Label
    Friend WithEvents newConfigurationButton As System.Windows.Forms.Button
    Friend WithEvents checkBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents checkBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents checkBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents checkBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents checkBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents checkBox6 As System.Windows.Forms.CheckBox
    Friend WithEvents checkBox7 As System.Windows.Forms.CheckBox
    Friend WithEvents checkBox8 As System.Windows.Forms.CheckBox
    Friend WithEvents label15 As System.Windows.Forms.Label
    Friend WithEvents label16 As System.Windows.Forms.Label
    Friend WithEvents label17 As System.Windows.Forms.Label
    Friend WithEvents label18 As System.Windows.Forms.Label
    Friend WithEvents label19 As System.Windows.Forms.Label
    Friend WithEvents label20 As System.Windows.Forms.Label
    Friend WithEvents label21 As System.Windows.Forms.Label
    Friend WithEvents label22 As System.Windows.Forms.Label
    Friend WithEvents label23 As System.Windows.Forms.Label
    Friend WithEvents label24 As System.Windows.Forms.Label
    Friend WithEvents label25 As System.Windows.Forms.Label
    Friend WithEvents label26 As System.Windows.Forms.Label
    Friend WithEvents label27 As System.Windows.Forms.Label
    Friend WithEvents label28 As System.Windows.Forms.Label
    Friend WithEvents label29 As System.Windows.Forms.Label
    Friend WithEvents label30 As System.Windows.Forms.Label
    Friend WithEvents label31 As System.Windows.Forms.Label
    ''' <summary>
    ''' Declaration order here (7, 0, 1, 6, 5, 4, 3, 2) does not follow channel order; the digit in
    ''' each name is the channel, so any mapping of these controls into arrays must go by name, not
    ''' by position.
    ''' </summary>
    Friend WithEvents digitalInput7TextLabel As System.Windows.Forms.Label
    Friend WithEvents digitalInput0TextLabel As System.Windows.Forms.Label
    Friend WithEvents digitalInput1TextLabel As System.Windows.Forms.Label
    Friend WithEvents digitalInput6TextLabel As System.Windows.Forms.Label
    Friend WithEvents digitalInput5TextLabel As System.Windows.Forms.Label
    Friend WithEvents digitalInput4TextLabel As System.Windows.Forms.Label
    Friend WithEvents digitalInput3TextLabel As System.Windows.Forms.Label
    Friend WithEvents digitalInput2TextLabel As System.Windows.Forms.Label
    Friend WithEvents label48 As System.Windows.Forms.Label
    Friend WithEvents digitalInput7Label As System.Windows.Forms.Label
    Friend WithEvents digitalInput5Label As System.Windows.Forms.Label
    Friend WithEvents digitalInput4Label As System.Windows.Forms.Label
    Friend WithEvents digitalInput3Label As System.Windows.Forms.Label
    Friend WithEvents digitalInput2Label As System.Windows.Forms.Label
    Friend WithEvents digitalInput1Label As System.Windows.Forms.Label
    Friend WithEvents digitalInput0Label As System.Windows.Forms.Label
    Friend WithEvents digitalInput6Label As System.Windows.Forms.Label
    Friend WithEvents dataView3 As System.Data.DataView
    Friend WithEvents label32 As System.Windows.Forms.Label
    Friend WithEvents label33 As System.Windows.Forms.Label
    Friend WithEvents label34 As System.Windows.Forms.Label
    Friend WithEvents label35 As System.Windows.Forms.Label
    Friend WithEvents label36 As System.Windows.Forms.Label
    Friend WithEvents label37 As System.Windows.Forms.Label
    Friend WithEvents label38 As System.Windows.Forms.Label
    Friend WithEvents label39 As System.Windows.Forms.Label
    Friend WithEvents label40 As System.Windows.Forms.Label
    Friend WithEvents label41 As System.Windows.Forms.Label
    Friend WithEvents label42 As System.Windows.Forms.Label
    Friend WithEvents label43 As System.Windows.Forms.Label
    Friend WithEvents label44 As System.Windows.Forms.Label
    Friend WithEvents label45 As System.Windows.Forms.Label
    Friend WithEvents label46 As System.Windows.Forms.Label
    Friend WithEvents digitalInput0CounterLabel As System.Windows.Forms.Label
    Friend WithEvents label49 As System.Windows.Forms.Label
    Friend WithEvents label50 As System.Windows.Forms.Label
    Friend WithEvents valueColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents label51 As System.Windows.Forms.Label
    Friend WithEvents label52 As System.Windows.Forms.Label
    Friend WithEvents label53 As System.Windows.Forms.Label
    Friend WithEvents label54 As System.Windows.Forms.Label
    Friend WithEvents label55 As System.Windows.Forms.Label
    Friend WithEvents label56 As System.Windows.Forms.Label
    Friend WithEvents label57 As System.Windows.Forms.Label
    Friend WithEvents label58 As System.Windows.Forms.Label
    Friend WithEvents quitButton As System.Windows.Forms.Button
    Friend WithEvents label59 As System.Windows.Forms.Label
    Friend WithEvents relayOutput7TextLabel As System.Windows.Forms.Label
    Friend WithEvents relayOutput0TextLabel As System.Windows.Forms.Label
    Friend WithEvents relayOutput1TextLabel As System.Windows.Forms.Label
    Friend WithEvents relayOutput6TextLabel As System.Windows.Forms.Label
    Friend WithEvents relayOutput5TextLabel As System.Windows.Forms.Label
    Friend WithEvents relayOutput4TextLabel As System.Windows.Forms.Label
    Friend WithEvents relayOutput3TextLabel As System.Windows.Forms.Label
    Friend WithEvents relayOutput2TextLabel As System.Windows.Forms.Label
    Friend WithEvents label76 As System.Windows.Forms.Label
    Friend WithEvents label77 As System.Windows.Forms.Label
    Friend WithEvents label78 As System.Windows.Forms.Label
    Friend WithEvents label79 As System.Windows.Forms.Label
    Friend WithEvents label80 As System.Windows.Forms.Label
    Friend WithEvents label81 As System.Windows.Forms.Label
    Friend WithEvents label82 As System.Windows.Forms.Label
    ''' <summary>
    ''' Setpoint labels are also declared out of channel order; as with the input labels, the digit
    ''' in the name is the channel index.
    ''' </summary>
    Friend WithEvents relayOutput6SetpointLabel As System.Windows.Forms.Label
    Friend WithEvents relayOutput7SetpointLabel As System.Windows.Forms.Label
    Friend WithEvents relayOutput5SetpointLabel As System.Windows.Forms.Label
    Friend WithEvents relayOutput4SetpointLabel As System.Windows.Forms.Label
    Friend WithEvents relayOutput3SetpointLabel As System.Windows.Forms.Label
    Friend WithEvents relayOutput2SetpointLabel As System.Windows.Forms.Label
    Friend WithEvents relayOutput1SetpointLabel As System.Windows.Forms.Label
    Friend WithEvents relayOutput0SetpointLabel As System.Windows.Forms.Label
    Friend WithEvents openFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents relayOutput0Button As System.Windows.Forms.Button
    Friend WithEvents relayOutput1Button As System.Windows.Forms.Button
    Friend WithEvents relayOutput2Button As System.Windows.Forms.Button
    Friend WithEvents relayOutput3Button As System.Windows.Forms.Button
    Friend WithEvents relayOutput4Button As System.Windows.Forms.Button
    Friend WithEvents relayOutput7Button As System.Windows.Forms.Button
    Friend WithEvents relayOutput5Button As System.Windows.Forms.Button
    Friend WithEvents relayOutput6Button As System.Windows.Forms.Button
    Friend WithEvents menuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents logMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents configMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents windowsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents timer3 As System.Windows.Forms.Timer
    Friend WithEvents serverStatusLabel As System.Windows.Forms.Label
    Friend WithEvents testOutput1CheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents testOutput2CheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents test61Label As System.Windows.Forms.Label
    Friend WithEvents inputCheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents inputCheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents inputCheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents inputCheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents helpMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents viewLogMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents startRecordingMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents connectionLabel As System.Windows.Forms.Label
    Friend WithEvents testButton6 As System.Windows.Forms.Button
    Friend WithEvents testButton7 As System.Windows.Forms.Button
    Friend WithEvents testButton4 As System.Windows.Forms.Button
    Friend WithEvents testButton3 As System.Windows.Forms.Button
    Friend WithEvents testButton2 As System.Windows.Forms.Button
    Friend WithEvents powerCalcLabel As System.Windows.Forms.Label
    Friend WithEvents createMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents modifyMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents deleteMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents loadMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents autoTopButton As System.Windows.Forms.Button
    Friend WithEvents ratiometricCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents analogUnit7Label As System.Windows.Forms.Label
    Friend WithEvents analogUnit6Label As System.Windows.Forms.Label
    Friend WithEvents analogUnit5Label As System.Windows.Forms.Label
    Friend WithEvents analogUnit4Label As System.Windows.Forms.Label
    Friend WithEvents analogUnit3Label As System.Windows.Forms.Label
    Friend WithEvents analogUnit2Label As System.Windows.Forms.Label
    Friend WithEvents analogUnit1Label As System.Windows.Forms.Label
    Friend WithEvents analogUnit0Label As System.Windows.Forms.Label
    Friend WithEvents label47 As System.Windows.Forms.Label

    Public IdUser As String = String.Empty
    ''' <summary>
    ''' The path ends with a backslash so that a subkey or value name can be appended directly
    ''' without adding a separator.
    ''' </summary>
    Public Chemin_HKCU As String = "SOFTWARE\TALVINOR_automat\"

    Public la1018_reseau As Boolean = False
    Public DevicePassword As String = String.Empty
    ''' <summary>
    ''' Built as soon as the form instance is constructed, before the board is opened, so the field
    ''' is never Nothing while the form lives unless reassigned; WithEvents lets handlers declared
    ''' with Handles Board attach to it.
    ''' </summary>
    Public WithEvents Board As New Phidgets.InterfaceKit
    ''' <summary>
    ''' Unlike Board this field has no initializer, so it stays Nothing, and its Handles-bound
    ''' handlers stay inactive, until an object is assigned.
    ''' </summary>
    Friend WithEvents _phidgetManager As Phidgets.Manager
    Friend WithEvents _phidgetError As Phidgets.PhidgetException

    'Déclaration des objets moniteur et tests
    Public Form20 As New Form2
    ''' <summary>
    ''' New creates instances owned by this form, separate from the My.Forms default instances of
    ''' the same types, so showing My.Forms.Form3 would open a different window than Log_Form.
    ''' </summary>
    Public Log_Form As New Form3
    Public Form40 As New Form4

#End Region

#Region "Déclaration variable log"

    ''' <summary>
    ''' The path and the flag both start in the no-log state, an empty path and False.
    ''' </summary>
    Public fichier_logE_en_cours As String = String.Empty
    ''' <summary>
    ''' As a Short the file number can reach 32767; incrementing past that raises an overflow
    ''' exception.
    ''' </summary>
    Public Num_fichier_log As Short = 1
    Public fichier_LogE_actif As Boolean = False  'variable pour indiquer si un fichier est actif ou pas - Donc "si true alors on dispose d'un fichier de log pour y stocker les données
    ''' <summary>
    ''' Read once while this form's fields initialize; touching My.Forms.Form1 creates that form's
    ''' default instance if it does not exist yet, and later changes to Form1's field are not seen
    ''' here.
    ''' </summary>
    Public fichier_config As String = My.Forms.Form1.fichier_config

#End Region

#Region "Déclaration des variables Publiques Courriels"

    ''' <summary>
    ''' These start as Nothing; Taille_log and Envoi_mail_Ok are strings, so any numeric or yes/no
    ''' use needs a conversion.
    ''' </summary>
    Public Adresse_mail_Exp As String
    Public Adresse_mail_Dest As String
    Public Serveur_smtp As String

    Public Taille_log As String
    Public Envoi_mail_Ok As String

#End Region

#Region "Déclaration des variables Publiques Entrées Analogiques"


    ''' <summary>
    ''' In VB the bound is the last index, so (8) gives nine slots, 0 to 8; the eight designer
    ''' controls for channels 0 to 7 fill at most slots 0 to 7. Arrays declared (10) give eleven
    ''' slots, 0 to 10. Label elements start as Nothing, Boolean as False and numeric as 0.
    ''' </summary>
    Public AnalogInputLabels(8) As Label
    Public T_EA_valeur_B(8) As Label
    Public T_EA_txt(10) As Label
    Public AnalogInputUnitLabels(8) As Label
    Public T_EA_actif(10) As Boolean
    Public T_EA_log(10) As Boolean
    ''' <summary>
    ''' Short limits offsets and sensitivities to the range -32768 to 32767.
    ''' </summary>
    Public T_EA_décalage(10) As Short
    Public Sensibilité(10) As Short

    ''' <summary>
    ''' Single keeps about seven significant digits, so coefficient, minimum and bias values beyond
    ''' that precision are rounded.
    ''' </summary>
    Public T_EA_Type_capt(10) As Single  'tableau servant à donner la valeur des coefficients
    Public AnalogInputMinValues(10) As Single
    Public AnalogInputBiases(10) As Single

#End Region

#Region "Déclaration des variables Publiques Entrées Logiques"

    ''' <summary>
    ''' Same index layout as the analog arrays: the Label arrays declared (8) cover channels 0 to 7
    ''' plus one spare slot, the others (10) cover 0 to 10.
    ''' </summary>
    Public DigitalInputLabels(8) As Label
    Public T_EL_valeur_B(8) As Label
    Public T_EL_txt(10) As Label
    Public T_EL_actif(10) As Boolean
    Public T_EL_log(10) As Boolean
    Public T_EL_valeur_CPT(10) As Label
    Public DigitalInputNames(10) As String
    Public T_EL_valeur_CAL(10) As Label

    Public T_EL_predivise(10) As Short
    ''' <summary>
    ''' Counter values are held as strings here, so arithmetic on them needs a parse first.
    ''' </summary>
    Public T_EL_temp_CPT(10) As String
    Public T_EL_Type_capt(10) As String

    ''' <summary>
    ''' Minimum and maximum are separate arrays; element n of each bounds the same digital channel.
    ''' </summary>
    Public DigitalInputMinValues(10) As Single
    Public DigitalInputMaxValues(10) As Single
#End Region

#Region "Déclaration des variables Publiques Sorties Logiques"

    ''' <summary>
    ''' Buttons and labels for relays 0 to 7 fit the nine slots of these arrays; T_SL_valeur_B is a
    ''' CheckBox array, not a Label array like the matching input arrays.
    ''' </summary>
    Public RelayOutputButtons(8) As Button
    Public RelayOutputLabels(8) As Label
    Public T_SL_txt(10) As Label
    Public T_SL_cons(10) As Label
    Public T_SL_valeur_B(8) As CheckBox
    Public T_SL_actif(10) As Boolean
    Public T_SL_log(10) As Boolean
    Public RelayOutputNames(10) As String
    Public T_SL_valeur_CAL(10) As Label

    Public T_SL_Type_capt(10) As String
    ''' <summary>
    ''' Minimum and maximum for relay n sit at the same index n, in step with RelayOutputNames and
    ''' T_SL_Type_capt.
    ''' </summary>
    Public RelayOutputMinValues(10) As Single
    Public RelayOutputMaxValues(10) As Single

#End Region


#Region "Déclaration des variables Publiques d'autres paramétrages Table de config"

    ''' <summary>
    ''' Eleven DataRow slots, 0 to 10, all Nothing until rows are stored; Config_selectionnee starts
    ''' as Nothing as well.
    ''' </summary>
    Public leslignes_config(10) As DataRow
    Public Config_selectionnee As String

    ''' <summary>
    ''' Private to the form and starts at 0, which is also the first valid index of every channel
    ''' array above.
    ''' </summary>
    Dim _currentIndex As Short


#End Region

#Region "Déclaration des variables Publiques Entrées et Sorties"

    ''' <summary>
    ''' Defaults to False, so until it is set the form runs against the real board rather than
    ''' simulating.
    ''' </summary>
    Public simulation As Boolean = False     'si la variable est True, c'est qu'il faut simuler le fonctionnement

#End Region

#Region "Déclaration des variables Publiques Serveur"

    ''' <summary>
    ''' Defaults to False until set elsewhere in the form.
    ''' </summary>
    Public serveur As Boolean = False


#End Region

#Region "Port serie"
    ''' <summary>
    ''' Created empty at construction, so the list itself is never Nothing and can be enumerated or
    ''' added to at once.
    ''' </summary>
    Public LPortes As New List(Of Door)
#End Region


#Region "Déclaration des variables Publiques langues"

    ''' <summary>
    ''' Bound 50 gives fifty-one message slots, 0 to 50, each Nothing until filled.
    ''' </summary>
    Public MessageBoxTexts(50) As String
    ''' <summary>
    ''' Resources are looked up under the given base name in the running assembly; when no entry
    ''' exists for the requested culture, the resource manager falls back to the neutral resources.
    ''' </summary>
    Private _resourceManager As System.Resources.ResourceManager = New System.Resources.ResourceManager("Acquisition.LNG", System.Reflection.Assembly.GetExecutingAssembly())  'permet de gérer la langue

    ''' <summary>
    ''' Built from the name of the UI culture current at construction, so a later change to the
    ''' thread's UI culture does not update this object.
    ''' </summary>
    Private _uiCulture As System.Globalization.CultureInfo = New System.Globalization.CultureInfo(System.Globalization.CultureInfo.CurrentUICulture.Name)    'vers langue UI
    ''' <summary>
    ''' Formatting or parsing with en-US uses a period as decimal separator, so "1.5" means one and
    ''' a half whatever the system culture is.
    ''' </summary>
    Private _numberCulture As Globalization.CultureInfo = New System.Globalization.CultureInfo("en-US")    'vers Anglais
    ''' <summary>
    ''' With fr-FR, dates are written and read day first, so "03/04" is 3 April, not 4 March.
    ''' </summary>
    Private _dateCulture As Globalization.CultureInfo = New System.Globalization.CultureInfo("fr-FR")    'vers Français

    ''' <summary>
    ''' One instance for the whole form; each SetToolTip call on it attaches text to a control
    ''' without creating another ToolTip.
    ''' </summary>
    Private _toolTip As ToolTip = New ToolTip ' permet de gérer les tooltip


#End Region

    ''' <summary>
    ''' Field initializers have already run when this body starts, so InitializeComponent and the
    ''' code after it can use Board, Form20, Log_Form, Form40 and LPortes as live objects.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' disposing is True only on an explicit Dispose call, so the container is released only on
    ''' that path, while the base call runs on every path so the form's own resources are always
    ''' freed.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso _components IsNot Nothing Then
            _components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
