' Stand-in for DAO (the COM interop assembly of Microsoft Data Access Objects). Its callers only name the
' Database interface as the type of an optional parameter that they pass on or ignore; they call none of
' its members, so it holds none.
Namespace DAO

    Public Interface Database
    End Interface

End Namespace
