' Declares part of a Windows Forms form: private fixed-size arrays and integer fields sized once
' at declaration, plus the designer constructor, disposal and control fields; nothing here resizes
' the arrays, so any index kept in fields such as Njt or NpLoad must stay within their bounds.
Imports System
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.String
Imports Microsoft.VisualBasic
Partial Public Class conBeam : Inherits System.Windows.Forms.Form

    Private Njt As Integer
    ''' <summary>
    ''' In Visual Basic the declared number is the upper bound, so Xjt(300) holds 301 elements,
    ''' indices 0 to 300.
    ''' </summary>
    Private Xjt(300) As Single
    Private NpLoad As Integer
    Private ILoad(300) As Integer
    ''' <summary>
    ''' Bounds 300 and 1 give 301 rows of 2 values each.
    ''' </summary>
    Private PLoad(300, 1) As Single
    Private NPLoadE As Integer
    Private ILoadE(300) As Integer
    ''' <summary>
    ''' Bounds 300 and 3 give 301 rows of 4 values each.
    ''' </summary>
    Private PLoadE(300, 3) As Single
    Private Def0(900) As Double
    ''' <summary>
    ''' Bounds 900 and 2 give 901 rows of 3 doubles, more rows than the 301 of the arrays above.
    ''' </summary>
    Private Shear0(900, 2) As Double
    Private Moment0(900, 2) As Double
    ''' <summary>
    ''' Si, Ai, Ii and Hi share upper bound 6, so each holds 7 values.
    ''' </summary>
    Private Si(6) As Single
    Private Ai(6) As Single
    Private Ii(6) As Single
    Private Hi(6) As Single
    ''' <summary>
    ''' The arrays from here through Xdi share upper bound 30, giving 31 elements each.
    ''' </summary>
    Private ISpan(30) As Integer
    Private Itype(30) As Integer
    Private PLi(30) As Single
    Private q1i(30) As Single
    Private q2i(30) As Single
    Private Xbi(30) As Single
    Private Xei(30) As Single
    Private Xdi(30) As Single
    Private Ns As Integer
    Private NLoad As Integer
    Private Unit0 As Integer

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Designer components are released only when disposing is True; the base disposal runs in
        ' both cases.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents txthi As System.Windows.Forms.TextBox
    Friend WithEvents txtIi As System.Windows.Forms.TextBox
    Friend WithEvents txtAi As System.Windows.Forms.TextBox
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents txtSi As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents bnAdd As System.Windows.Forms.Button
    Friend WithEvents bnDelete As System.Windows.Forms.Button
#End Region

End Class
