Imports System
Imports System.IO
Imports System.Runtime.Serialization
Imports System.Runtime.Serialization.Formatters.Soap

Namespace GearTeq
''' <summary>
''' Lets the user load a saved component file, preview it in grdAddComponent, and add it to the main
''' program's components with the Clone button.
''' </summary>
Public Class frmClone
    ''' <summary>
    ''' Holds the component read by btnOpen_Click until btnClone_Click adds it, and is replaced by
    ''' each successful open.
    ''' </summary>
    Dim objCom As Object

    Public Sub New()
        InitializeComponent()
        AddHandler btnClone.Click, AddressOf btnClone_Click
    End Sub

    Private Sub btnClone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' btnClone is enabled only after a successful read, so objCom is then the freshly loaded
        ' object; it becomes the active component and is shown in the main grid.
        colComponents.Add(objCom)
        objActiveComponent = objCom
        objGearTeq.grdData.SelectedObject = objCom
        Me.Close()
    End Sub

    Private Sub frmClone_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub
    ''' <summary>
    ''' Undoes what btnOpen_Click set (redraw off, busy cursor) whenever the form closes, including
    ''' the Me.Close in btnClone_Click, then repaints the main grid and screen.
    ''' </summary>
    Private Sub frmClone_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        frmGearTeq.blnRedraw = True
        objGearTeq.Cursor = Windows.Forms.Cursors.Arrow
        objGearTeq.grdData.Refresh()
        objGearTeq.picScreen.Refresh()
    End Sub
    Private Sub frmClone_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

        ' Keeps the grid and the buttons tied to the form's size: at height 400 the grid is 308
        ' high and the buttons sit at top 324.
        Me.grdAddComponent.Height = Me.Size.Height - 92
        'top and left properties of the buttons 
        Me.btnCancel.Top = Me.Size.Height - 76
        Me.btnOpen.Top = Me.Size.Height - 76
        Me.btnClone.Top = Me.Size.Height - 76

        ' Centres the three buttons at 20%, 50% and 80% of the width; at width 500 Cancel centres
        ' on 100, so Left is 100 minus half its width.
        Me.btnCancel.Left = Me.Size.Width * 0.2 - (Me.btnCancel.Width / 2)
        Me.btnOpen.Left = Me.Size.Width * 0.5 - (Me.btnOpen.Width / 2)
        Me.btnClone.Left = Me.Size.Width * 0.8 - (Me.btnClone.Width / 2)

    End Sub

    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        objGearTeq.Cursor = Windows.Forms.Cursors.AppStarting
        frmGearTeq.blnRedraw = False

        OpenFileDialog1.CheckFileExists = True
        OpenFileDialog1.ShowReadOnly = False
        OpenFileDialog1.Filter = "GearTeq Component *.gtc|*.gtc"
        OpenFileDialog1.FilterIndex = 2
        OpenFileDialog1.Title = "Open Component"

        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' The File state is handed to any deserialization callbacks of the component's types.
            Dim Context As New StreamingContext(StreamingContextStates.File)
            Dim Formatter = New System.Runtime.Serialization.Formatters.Soap.SoapFormatter(Nothing, Context)
            Dim Binder As New ComponentBinder
            Formatter.Binder = Binder
            ' One binder object serves both roles, so each type is checked when it is named in the
            ' file and again when an object of it is built.
            Formatter.SurrogateSelector = Binder

            Dim SerializationStream As New FileStream(OpenFileDialog1.FileName, FileMode.Open)

            Try
                ' A type refused by Check raises SerializationException, which lands in the Catch
                ' like any unreadable file.
                objCom = Formatter.Deserialize(SerializationStream)
                grdAddComponent.SelectedObject = objCom
                btnClone.Enabled = True
            Catch ex As Exception
                grdAddComponent.SelectedObject = Nothing
                MessageBox.Show("The component could not be opened.", "GearTeq", MessageBoxButtons.OK)
                ' The Finally closes the stream before the jump, and NoGood then disables Clone.
                GoTo NoGood
            Finally
                SerializationStream.Close()
            End Try

        Else
NoGood:
            btnClone.Enabled = False
        End If

    End Sub

    ' A master holds one of the program's components, with its enumerations and plain values; any
    ' other type in the file is refused. Mono's reader asks the binder only of types outside mscorlib,
    ' so each object read is checked as a surrogate selector too.
    Private Class ComponentBinder
        Inherits SerializationBinder
        Implements ISurrogateSelector

        Private Shared Sub Check(ByVal typ As Type, ByVal strName As String)
            ' Nothing comes from BindToType when neither assembly knows the name.
            If typ Is Nothing OrElse Not (GetType(HubBore).IsAssignableFrom(typ) OrElse typ.IsEnum OrElse typ.IsPrimitive OrElse typ Is GetType(String)) Then
                Throw New SerializationException(strName + " is not part of a GearTeq component.")
            End If
        End Sub

        Public Overrides Function BindToType(ByVal assemblyName As String, ByVal typeName As String) As Type
            ' The assembly name stored in the file is ignored; the type is looked up by full name
            ' in Spur's assembly, then in HubBore's.
            Dim typ As Type = If(GetType(Spur).Assembly.GetType(typeName), GetType(HubBore).Assembly.GetType(typeName))
            Check(typ, typeName)
            Return typ
        End Function

        Public Function GetSurrogate(ByVal type As Type, ByVal context As StreamingContext, ByRef selector As ISurrogateSelector) As ISerializationSurrogate Implements ISurrogateSelector.GetSurrogate
            ' Returning no surrogate and no next selector leaves normal deserialization untouched;
            ' only the Check matters here.
            selector = Nothing
            Check(type, type.FullName)
            Return Nothing
        End Function

        Public Sub ChainSelector(ByVal selector As ISurrogateSelector) Implements ISurrogateSelector.ChainSelector
        End Sub

        Public Function GetNextSelector() As ISurrogateSelector Implements ISurrogateSelector.GetNextSelector
            Return Nothing
        End Function
    End Class
End Class
End Namespace
