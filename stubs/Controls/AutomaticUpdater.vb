' Stand-in for the wyDay AutomaticUpdater, which cannot be had here. It reads an update
' description from the file that the application setting "AutomaticUpdaterDescription" points at
' (its first line the version on offer); when none is there, nothing happens.
Imports System.Configuration
Imports System.IO

Namespace wyDay.Controls

    Public Enum UpdateType
        Automatic
        CheckAndDownload
        OnlyCheck
        DoNothing
    End Enum

    Public Class BeforeArgs
        Inherits EventArgs
        Public Property Cancel As Boolean
    End Class

    Public Class AutomaticUpdater
        Inherits Control
        Implements System.ComponentModel.ISupportInitialize

        Public Event BeforeInstalling(ByVal sender As Object, ByVal e As BeforeArgs)

        Private _item As ToolStripItem
        Private _cancelled As Boolean

        Public Property ContainerForm As Form
        ''' <summary>
        ''' This stub never reads these settings, from UpdateType through wyUpdateCommandline,
        ''' unlike wyDay's AutomaticUpdater, which uses them to schedule and run its update checks.
        ''' </summary>
        Public Property UpdateType As UpdateType
        Public Property KeepHidden As Boolean
        Public Property DaysBetweenChecks As Integer
        Public Property GUID As String
        Public Property WaitBeforeCheckSecs As Integer
        Public Property wyUpdateCommandline As String
        Public ReadOnly Property ClosingForInstall As Boolean

        ''' <summary>The menu item that asks for the update.</summary>
        Public Property ToolStripItem As ToolStripItem
            Get
                Return _item
            End Get
            Set(ByVal value As ToolStripItem)
                If _item IsNot Nothing Then RemoveHandler _item.Click, AddressOf OnUpdateAsked
                _item = value
                If _item IsNot Nothing Then AddHandler _item.Click, AddressOf OnUpdateAsked
            End Set
        End Property

        ''' <summary>The version the update description offers, or Nothing when there is none.</summary>
        Public Function OfferedVersion() As Version
            Dim place As String = ConfigurationManager.AppSettings("AutomaticUpdaterDescription")
            If String.IsNullOrEmpty(place) Then Return Nothing
            If Not Path.IsPathRooted(place) Then place = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, place)
            If Not File.Exists(place) Then Return Nothing
            Dim offered As Version = Nothing
            Version.TryParse(File.ReadAllLines(place).FirstOrDefault(), offered)
            Return offered
        End Function

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub

        Public Sub Cancel()
            _cancelled = True
        End Sub

        ''' <summary>
        ''' The stub checks only when the menu item is clicked, compares against a local description
        ''' file and installs nothing, unlike wyDay's updater, which checks its update server
        ''' through wyUpdate.
        ''' </summary>
        Private Sub OnUpdateAsked(ByVal sender As Object, ByVal e As EventArgs)
            Dim offered As Version = OfferedVersion()
            Dim running As Version = Reflection.Assembly.GetEntryAssembly()?.GetName().Version
            If offered Is Nothing OrElse (running IsNot Nothing AndAlso offered <= running) Then Return
            _cancelled = False
            Dim args As New BeforeArgs
            RaiseEvent BeforeInstalling(Me, args)
            If _cancelled OrElse args.Cancel Then Return
            _ClosingForInstall = True
            If ContainerForm IsNot Nothing Then ContainerForm.Close()
        End Sub

    End Class

End Namespace
