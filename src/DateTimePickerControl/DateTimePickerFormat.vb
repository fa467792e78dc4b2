' Two-valued choice between long and short formats for a picker.
Namespace DateTimePickerControl
Public Enum DateTimePickerFormat
    [Long]
    [Short]
End Enum
End Namespace
