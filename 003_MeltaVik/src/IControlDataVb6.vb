''' <summary>
''' Contract for data-bound controls: the field, format, member and source object they bind to.
''' </summary>
Public Interface IControlDataVb6
    Property DataField As String
    Property DataFormat As String
    Property DataMember As String
    Property DataSource As Object


End Interface
