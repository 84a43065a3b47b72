' Stand-in for the client framework's master-file record contract (TELTANORSystem.TELTANORNetBase).
' Every master-file record class (TELTANORSystem.Databases.*) implements it so that QSSXDSProxy can
' turn the records the XDS service sends into objects.
Namespace TELTANORSystem.TELTANORNetBase

    Public Interface IMasterfileRetriever
        ''' <summary>Fills this object from one fixed-width record as the XDS service stores it.</summary>
        Sub LoadFromRecord(ByVal record As String)
        ''' <summary>The record in the same fixed-width layout LoadFromRecord reads.</summary>
        Function ToRecord() As String
    End Interface

End Namespace
