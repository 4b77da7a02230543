''' <summary>
''' Holds one document's fields as a detached copy of a TORVEDOR_TablesDocuments row, and once
''' ParentCollection is set, it writes every change back to that table. A setter that changes a
''' value, or that runs while dLastActivityDate still holds the default DateTime, stores the value
''' and calls UpdateParentCollection. That stamps the time and hands the whole object to the
''' parent's UpdateRow, which finds the table row by Design_ID. GetClassFromDataRow fills the string
''' properties first, then writes dLastActivityDate from the table, and attaches the parent last, so
''' filling a copy never rewrites the table.
''' </summary>
Public Class TORVEDOR_TablesDocumentsRow

    ''' <summary>
    ''' Stays Nothing until the owning collection attaches itself; while Nothing, setters only stamp
    ''' dLastActivityDate.
    ''' </summary>
    Private oParentCollection As TORVEDOR_TablesDocuments = Nothing
    Private DFMex As New TORVEDOR_Exception
    Private sDesignID As String = ""
    Private sDesignName As String = ""
    Private sDesignNumber As String = ""
    Private sDesignRevision As String = ""
    Private sDesignVersion As String = ""
    Private sDesignStatus As String = ""
    Private sDesignSource As String = ""
    Private sDesignType As String = ""
    Private sLANLAREL_ID As String = ""
    ''' <summary>
    ''' Friend so the collection can copy the stored Last_Activity_Date in directly without a
    ''' setter. Its default value also makes the next setter write even an unchanged value.
    ''' </summary>
    Friend dLastActivityDate As DateTime = Nothing
    Private sNextVersionID As String = ""
    Private sParentProductName As String = ""
    Private sParentProductID As String = ""
    Private sThumbnailFileName As String = ""
    Private sUnderChangeStatus As String = ""

    Friend Property ParentCollection() As TORVEDOR_TablesDocuments
        Get
            ParentCollection = oParentCollection
        End Get
        Set(ByVal value As TORVEDOR_TablesDocuments)
            oParentCollection = value
        End Set
    End Property
    Public Overrides Function ToString() As String
        Return sDesignName
    End Function
    Public Property Design_ID() As String
        Get
            Design_ID = sDesignID
        End Get
        Set(ByVal value As String)
            ' The key is taken only while none is stored yet or no parent is attached, because
            ' UpdateRow looks the row up by the new ID rather than the one the copy was read from.
            If sDesignID = "" OrElse oParentCollection Is Nothing Then
                sDesignID = value
            Else
                DFMex.ThrowEx(New Exception("TORVEDOR_075, Can not update the primary key of a collection item."))
            End If
        End Set
    End Property
    Public Property Design_Name() As String
        Get
            Design_Name = sDesignName
        End Get
        Set(ByVal value As String)
            ' Equal values are skipped so the table is not rebuilt, except before the first stamp:
            ' comparing with Nothing tests for the default DateTime, so the first assignment on a
            ' fresh object always writes and stamps, even an empty string. The other setters
            ' follow the same pattern.
            If sDesignName <> value OrElse dLastActivityDate = Nothing Then
                sDesignName = value
                UpdateParentCollection()
            End If
        End Set
    End Property
    Public Property Design_Number() As String
        Get
            Design_Number = sDesignNumber
        End Get
        Set(ByVal value As String)
            If sDesignNumber <> value OrElse dLastActivityDate = Nothing Then
                sDesignNumber = value
                UpdateParentCollection()
            End If
        End Set
    End Property
    Public Property Design_Revision() As String
        Get
            Design_Revision = sDesignRevision
        End Get
        Set(ByVal value As String)
            If sDesignRevision <> value OrElse dLastActivityDate = Nothing Then
                sDesignRevision = value
                UpdateParentCollection()
            End If
        End Set
    End Property
    Public Property Design_Version() As String
        Get
            Design_Version = sDesignVersion
        End Get
        Set(ByVal value As String)
            If sDesignVersion <> value OrElse dLastActivityDate = Nothing Then
                sDesignVersion = value
                UpdateParentCollection()
            End If
        End Set
    End Property
    Public Property Design_Source() As String
        Get
            Design_Source = sDesignSource
        End Get
        Set(ByVal value As String)
            If sDesignSource <> value OrElse dLastActivityDate = Nothing Then
                sDesignSource = value
                UpdateParentCollection()
            End If
        End Set
    End Property
    Public Property Design_Status() As String
        Get
            Design_Status = sDesignStatus
        End Get
        Set(ByVal value As String)
            If sDesignStatus <> value OrElse dLastActivityDate = Nothing Then
                sDesignStatus = value
                UpdateParentCollection()
            End If
        End Set
    End Property
    Public Property Design_Type() As String
        Get
            Design_Type = sDesignType
        End Get
        Set(ByVal value As String)
            If sDesignType <> value OrElse dLastActivityDate = Nothing Then
                sDesignType = value
                UpdateParentCollection()
            End If
        End Set
    End Property
    Public Property LANLAREL_ID() As String
        Get
            LANLAREL_ID = sLANLAREL_ID
        End Get
        Set(ByVal value As String)
            If sLANLAREL_ID <> value OrElse dLastActivityDate = Nothing Then
                sLANLAREL_ID = value
                UpdateParentCollection()
            End If
        End Set
    End Property
    ''' <summary>
    ''' Read-only to callers; it changes only through UpdateParentCollection, ClearAll or the
    ''' collection's direct write to the field.
    ''' </summary>
    Public ReadOnly Property Last_Activity_Date() As DateTime
        Get
            Last_Activity_Date = dLastActivityDate
        End Get
    End Property
    Public Property Next_Version_ID() As String
        Get
            Next_Version_ID = sNextVersionID
        End Get
        Set(ByVal value As String)
            If sNextVersionID <> value OrElse dLastActivityDate = Nothing Then
                sNextVersionID = value
                UpdateParentCollection()
            End If
        End Set
    End Property
    Public Property Parent_Product_Name() As String
        Get
            Parent_Product_Name = sParentProductName
        End Get
        Set(ByVal value As String)
            If sParentProductName <> value OrElse dLastActivityDate = Nothing Then
                sParentProductName = value
                UpdateParentCollection()
            End If
        End Set
    End Property
    Public Property Parent_Product_ID() As String
        Get
            Parent_Product_ID = sParentProductID
        End Get
        Set(ByVal value As String)
            If sParentProductID <> value OrElse dLastActivityDate = Nothing Then
                sParentProductID = value
                UpdateParentCollection()
            End If
        End Set
    End Property
    Public Property Thumbnail_FileName() As String
        Get
            Thumbnail_FileName = sThumbnailFileName
        End Get
        Set(ByVal value As String)
            If sThumbnailFileName <> value OrElse dLastActivityDate = Nothing Then
                sThumbnailFileName = value
                UpdateParentCollection()
            End If
        End Set
    End Property
    Public Property UnderChangeStatus() As String
        Get
            UnderChangeStatus = sUnderChangeStatus
        End Get
        Set(ByVal value As String)
            If sUnderChangeStatus <> value OrElse dLastActivityDate = Nothing Then
                sUnderChangeStatus = value
                UpdateParentCollection()
            End If
        End Set
    End Property

    Private Sub UpdateParentCollection()
        ' The stamp is taken before UpdateRow, so the rewritten table row carries the new time,
        ' and renaming a document puts it ahead of rows stamped earlier when the list is sorted
        ' with iSort 4.
        dLastActivityDate = DateTime.Now
        If oParentCollection IsNot Nothing Then
            ' UpdateRow removes the old DataRow and inserts a fresh one at the same index, so each
            ' changed property rebuilds the whole row while Row(i) positions stay the same.
            oParentCollection.UpdateRow(Me)
        End If
    End Sub
    Public Sub ClearAll()
        ' Resetting follows the same rule as setting Design_ID, since it blanks the key.
        If sDesignID = "" OrElse oParentCollection Is Nothing Then
            ' A new, empty collection is attached rather than Nothing, so later setters still call
            ' UpdateRow, but its lookup finds no row and nothing is written.
            oParentCollection = New TORVEDOR_TablesDocuments
            sDesignID = ""
            sDesignName = ""
            sDesignNumber = ""
            sDesignRevision = ""
            sDesignVersion = ""
            sDesignStatus = ""
            sDesignSource = ""
            sDesignType = ""
            sLANLAREL_ID = ""
            ' Returning the date to its default makes the next assignment to each property write
            ' even an unchanged value.
            dLastActivityDate = Nothing
            sNextVersionID = ""
            sParentProductName = ""
            sParentProductID = ""
            sThumbnailFileName = ""
            sUnderChangeStatus = ""
        Else
            ' Uses the same primary-key error message as the Design_ID setter.
            DFMex.ThrowEx(New Exception("TORVEDOR_075, Can not update the primary key of a collection item."))
        End If
    End Sub

End Class
