''' <summary>
''' Label that, on an actual Text change, stores the value, repaints immediately and raises
''' TextChanged; unchanged assignments do nothing.
''' </summary>
Public Class AutoRefreshLabel
    Inherits Label

    Private _Text As String
    Public Overrides Property Text() As String
        Get
            Return _Text
        End Get
        Set(ByVal value As String)
            If _Text <> value Then
                _Text = value
                Refresh()
                OnTextChanged(EventArgs.Empty)
            End If
        End Set
    End Property
End Class
