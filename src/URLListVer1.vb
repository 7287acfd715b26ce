''' <summary>
''' Parallel public arrays hold data for each page, and one shared index ties that page's fields
''' together.
''' </summary>
Public Class URLListVer1

    ''' <summary>
    ''' An upper bound of 1000 gives 1001 slots, numbered 0 through 1000, in each array.
    ''' </summary>
    Public PageURL(1000) As String
    Public PageType(1000) As String
    Public ParentTitle(1000) As String
    Public HomeURL(1000) As String
    Public SpideredFlag(1000) As Boolean
    Public ScannedFlag(1000) As Boolean
    Public MatchString(1000) As String

End Class
