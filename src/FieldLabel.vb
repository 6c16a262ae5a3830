' Caption label of the entry forms' fields.
Public Class FieldLabel
    Inherits Label
End Class
