Imports System.Web
Imports Fiddler
Imports Microsoft.Win32
Imports BarLib
Imports System.Windows.Forms
Imports System.Security

Partial Public Class ctl_VideoDownload
    Dim hitinfo As System.Windows.Forms.ListViewHitTestInfo = Nothing
    Private editbox As New TextBox

    Public Event Add2Convert As Add2ConvertEventHandler

    ''' <summary>
    ''' 下载任务总数
    ''' </summary>
    ''' <remarks></remarks>
    Private Download_Task_Count As Integer = 0


    Private frmBrowser As frmWebbrowser = Nothing
    Private isInit As Boolean = True

    Private urlsMap As Hashtable

    ''' <summary>
    ''' Field initializers run before the body of New, so this delegate is bound before
    ''' InitializeComponent, while the designer controls are still Nothing.
    ''' </summary>
    Dim DoSomething As delegateDoSomething = AddressOf Do_Something

    Private _dontShowDuplicateUrl As Boolean = False

    ''' <summary>
    ''' Searching State
    ''' used when binding child elements of selected source.
    ''' </summary>
    ''' <remarks></remarks>
    Public isSearching As Boolean = False

    ''' <summary>
    ''' Every designer-declared control stays Nothing until InitializeComponent returns.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
End Class
