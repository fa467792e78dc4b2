Namespace DateTimePickerControl
''' <summary>
''' The framework's date picker, with a Format that takes this project's DateTimePickerFormat.
''' </summary>
Public Class DateTimePicker
    Inherits System.Windows.Forms.DateTimePicker

    ''' <summary>
    ''' Holds the value of this project's enum as last set, because the base Format can only hold
    ''' the framework's DateTimePickerFormat.
    ''' </summary>
    Private mFormat As DateTimePickerFormat

    ''' <summary>
    ''' Shadows rather than overrides, so code that holds the control as the framework's type reads
    ''' and sets the base Format and skips this mapping.
    ''' </summary>
    Public Shadows Property Format() As DateTimePickerFormat
        Get
            Return mFormat
        End Get
        Set(ByVal value As DateTimePickerFormat)
            mFormat = value
            ' Only Short maps across; any other value shows as Long.
            If value = DateTimePickerFormat.Short Then
                MyBase.Format = System.Windows.Forms.DateTimePickerFormat.Short
            Else
                MyBase.Format = System.Windows.Forms.DateTimePickerFormat.Long
            End If
        End Set
    End Property

End Class
End Namespace
