' Main form that holds a public start and end date, an array of tooltips and fixed menu-button
' positions, and builds its controls by calling InitializeComponent when constructed.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class Main
    Inherits System.Windows.Forms.Form

#Region "Subs"

    Private ttpButtons As ToolTip()
    Public StartDate As DateTime
    Public EndDate As DateTime

#Region "Menu-Buttons"
    Private MnuButtonTop As Single = 15
    ''' <summary>
    ''' The four left positions step by 55, giving 15, 70, 125 and 180, so buttons sharing the top
    ''' value of 15 sit in one evenly spaced row.
    ''' </summary>
    Private MnuButtonLeft_1 As Single = 15
    Private MnuButtonLeft_2 As Single = 70
    Private MnuButtonLeft_3 As Single = 125
    Private MnuButtonLeft_4 As Single = 180

#End Region

#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

    'Erforderlich für den Windows Form-Designer
    Private components As System.ComponentModel.IContainer

End Class
