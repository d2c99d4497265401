Option Strict On 
Option Explicit On 

Imports System
Imports System.Drawing
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Reflection


''' <summary>
''' Builds an input form for one reflected method and then calls it. SetupForInvoke must run first:
''' it stores the method and its parameters and adds a text box and a type label for each parameter.
''' Button1_Click reads the boxes in the same index order and converts each text to its parameter
''' type. It then creates an instance of the declaring type and invokes the method, showing the
''' result in Label2.
''' </summary>
Public Class Form5
    Inherits System.Windows.Forms.Form
    Dim ThisMethod As MethodInfo
    Public tbs() As TextBox
    Public parms() As ParameterInfo
#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

#End Region

    ''' <summary>
    ''' Arguments: assembly file, type name, method name (public or private, instance or shared).
    ''' </summary>
    <STAThread()> _
    Public Shared Sub Main(ByVal args() As String)
        Dim ThisType As Type = [Assembly].LoadFrom(args(0)).GetType(args(1), True)
        Dim f As New Form5()
        f.SetupForInvoke(ThisType.GetMethod(args(2), BindingFlags.Public Or BindingFlags.NonPublic _
            Or BindingFlags.Instance Or BindingFlags.Static))
        f.ShowDialog()
    End Sub

    Sub SetupForInvoke(ByVal Method As MethodInfo)
        ThisMethod = Method
        parms = ThisMethod.GetParameters()

        If Not parms.Length = 0 Then
            ' Box i belongs to parms(i); Button1_Click depends on this pairing.
            ReDim tbs(parms.Length - 1)
            Dim i As Integer, UpBound As Integer
            UpBound = parms.GetUpperBound(0)

            For i = 0 To UpBound
                tbs(i) = New TextBox()
                ' Rows sit 15 pixels apart, so the third parameter (i = 2) is placed at y = 40.
                tbs(i).Location = New Point(10, 10 + 15 * i)
                tbs(i).Size = New Size(200, 10)
                Dim lb As New Label()
                lb.Text = parms(i).Name + " as " + parms(i).ParameterType.ToString()
                lb.Location = New Point(215, 10 + 15 * i)
                lb.Size = New Size(200, 20)

                Me.Controls.Add(tbs(i))
                Me.Controls.Add(lb)
            Next
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Here we invoke the method.
        Dim ThisType As System.Type = ThisMethod.DeclaringType
        ' This needs a public parameterless constructor and runs even for shared methods.
        Dim TypeInstance As Object = Activator.CreateInstance(ThisType)
        Dim ReturnValue As Object
        Dim parmslist() As Object = Nothing

        If Not parms.Length = 0 Then
            ReDim parmslist(parms.Length - 1)
            Dim i As Integer, UpBound As Integer
            Dim tp As Type
            UpBound = parmslist.GetUpperBound(0)
            For i = 0 To UpBound
                tp = parms(i).ParameterType
                ' This throws if the text cannot be converted to the type.
                parmslist(i) = Convert.ChangeType(tbs(i).Text, tp)
            Next
        End If

        ReturnValue = ThisMethod.Invoke(TypeInstance, parmslist)
        ' Void methods also return Nothing, so they clear the label.
        If ReturnValue Is Nothing Then
            Label2.Text = ""
        Else
            Label2.Text = ReturnValue.ToString()
        End If
    End Sub
End Class
