''' <summary>
''' Holds one equipment item for an exercise type and moves it to and from the Equipment table
''' through clsDataAccess, with SQL built as text and values formatted by clsUtilityLib helpers.
''' InsertEquipment adds a row after working out its Sort_Order from the count of equipment already
''' stored for the type, and it returns the new ID. UpdateEquipment writes back every row of an
''' edited DataTable, checking each cost through CostForSQL first. GetAllEquipment lists items for
''' the current Exercise_Type_ID, GetEquipment loads one item by Equipment_ID into the properties,
''' and EquipmentExists checks for a matching make and model. Exercise_Type_ID must therefore be set
''' before the listing, insert and existence checks.
''' </summary>
Public Class clsEquipment

#Region "class data declarations"
    Private iEquipmentID As Integer
    Private iExTypeID As Integer
    Private sEquipmentMake As String
    Private sEquipmentModel As String
    Private sEquipmentType As String
    Private fEquipmentCost As Double
    Private dtPurchaseDate As Date
    Private bIsActive As Boolean
    Private iSortOrder As Integer
    Private db As clsDataAccess
    Private util As clsUtilityLib
#End Region

#Region "class constructor method"
    Public Sub New()
        Try
            db = New clsDataAccess
            util = New clsUtilityLib

            ' The purchase date defaults to the moment of construction, so an insert with no date
            ' set records the creation time.
            dtPurchaseDate = Now

        Catch ex As Exception
            Throw New Exception("clsEquipment.New->" & ex.Message, ex)
        End Try

    End Sub
#End Region

#Region "InsertEquipment method"
    Public Function InsertEquipment() As Integer
        'Inserts new Equipment item into the DB
        'Returns the Equipment_ID of the newly inserted row

        Try
            Dim iReturnVal As Integer
            Dim sSQLCmd As String
            Dim sIDVal As String
            Dim sMaxSortOrder As String

            sIDVal = ""
            sMaxSortOrder = ""

            'See if any other equipment exists at all, first (for this exercise type),
            'to see if we need our own sort_order, or, need to take into account other
            'previously inserted equipment
            sSQLCmd = "SELECT COUNT(*) FROM Equipment WHERE Exercise_Type_ID = " & iExTypeID
            ' COUNT(*) always returns a number, so the result is the count of this type's
            ' equipment and not its highest Sort_Order; the empty-string branch covers only a
            ' scalar that comes back empty.
            db.ExecScalarSQL(sSQLCmd, sMaxSortOrder)

            If sMaxSortOrder = "" Then
                iSortOrder = 1
            Else
                ' The count arrives as text and goes through CDbl, then CInt; with 4 existing
                ' items for the type, the new item gets Sort_Order 5, and iSortOrder keeps that
                ' value afterwards.
                iSortOrder = CInt(CDbl(sMaxSortOrder) + 1)
            End If

            ' Is_Active is always inserted as true, the cost goes through StrOrNull with both
            ' flags False while the text columns use True, and the date is formatted by
            ' util.DateForWhere.
            sSQLCmd = "INSERT INTO Equipment " & _
                "(Exercise_Type_ID, Equipment_Make, Equipment_Model, Equipment_Type, Equipment_Cost, " & _
                "Purchase_Date, Is_Active, Sort_Order) " & _
                   "VALUES (" & iExTypeID & ", " & _
                        util.StrOrNull(sEquipmentMake, True, True) & ", " & _
                            util.StrOrNull(sEquipmentModel, True, True) & ", " & _
                                util.StrOrNull(sEquipmentType, True, True) & ", " & _
                                util.StrOrNull(fEquipmentCost, False, False) & ", " & _
                                    util.DateForWhere(dtPurchaseDate) & ", " & _
                                        util.BoolValue(True) & ", " & _
                                            iSortOrder & ")"

            db.ExecSQL(sSQLCmd, iReturnVal)

            If iReturnVal > 0 Then
                'If Insert successful, get the new ID that was inserted, and pass back to calling program/function
                sSQLCmd = "SELECT MAX(Equipment_ID) FROM Equipment WHERE Exercise_Type_ID = " & iExTypeID
                ' As with courses, the new ID is read as the largest Equipment_ID for this type,
                ' and if the insert affected no rows, sIDVal stays empty and the CInt below raises
                ' an error.
                db.ExecScalarSQL(sSQLCmd, sIDVal)
            End If

            InsertEquipment = CInt(sIDVal)

        Catch ex As Exception
            Throw New Exception("clsEquipment.InsertEquipment->" & ex.Message, ex)
        End Try
    End Function
#End Region

#Region "UpdateEquipment method"
    Public Sub UpdateEquipment(ByVal dtblEquipment As DataTable)

        Try
            Dim i As Integer
            Dim iReturnVal As Integer
            Dim sSQLCmd As String

            iReturnVal = 0

            If Not dtblEquipment Is Nothing Then
                For i = 0 To dtblEquipment.Rows.Count - 1
                    ' Cost and purchase date are read from the row as text; the cost is checked by
                    ' CostForSQL and the date is converted with CDate under the current culture
                    ' before formatting. Sort_Order, Is_Active and Equipment_ID fall back to 0
                    ' when missing.
                    sSQLCmd = "UPDATE Equipment " & _
                        "SET Equipment_Make = " & util.StrOrNull(util.DsStrField(dtblEquipment, i, "Equipment_Make", False, Nothing), True, True) & ", " & _
                            "Equipment_Model = " & util.StrOrNull(util.DsStrField(dtblEquipment, i, "Equipment_Model", False, Nothing), True, True) & ", " & _
                                "Equipment_Type = " & util.StrOrNull(util.DsStrField(dtblEquipment, i, "Equipment_Type", False, Nothing), True, True) & ", " & _
                                    "Equipment_Cost = " & CostForSQL(util.DsStrField(dtblEquipment, i, "Equipment_Cost", False, Nothing)) & ", " & _
                                        "Purchase_Date = " & util.DateForWhere(CDate(util.DsStrField(dtblEquipment, i, "Purchase_Date", False, Nothing))) & ", " & _
                                            "Sort_Order = " & util.DsIntField(dtblEquipment, i, "Sort_Order", 0) & ", " & _
                                                "Is_Active = " & util.DsIntField(dtblEquipment, i, "Is_Active", 0) & " " & _
                        "WHERE Equipment_ID = " & util.DsIntField(dtblEquipment, i, "Equipment_ID", 0)

                    ' Each row is its own statement and connection, so a bad cost or date in one
                    ' row stops the loop but leaves the rows before it already updated.
                    db.ExecSQL(sSQLCmd, iReturnVal)
                Next
            End If

        Catch ex As Exception
            Throw New Exception("clsEquipment.UpdateEquipment->" & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Blank or Nothing text passes straight to StrOrNull. Any other text must parse as a number in
    ''' invariant culture with Float style: "12.50" and "1.5e2" pass, but "12,50" and "$12" throw,
    ''' and the message includes the text that failed.
    ''' </summary>
    Private Function CostForSQL(ByVal sCost As String) As String
        Dim fCost As Double

        If sCost Is Nothing OrElse sCost.Trim = "" Then
            Return util.StrOrNull(sCost, False, False)
        End If

        If Not Double.TryParse(sCost, System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.InvariantCulture, fCost) Then
            Throw New Exception("Equipment_Cost is not a valid number: " & sCost)
        End If

        ' The original text is forwarded rather than fCost, so the parse only acts as a check and
        ' the stored value is whatever the row held.
        Return util.StrOrNull(sCost, False, False)
    End Function
#End Region

#Region "GetAllEquipment method"
    Public Function GetAllEquipment(Optional ByVal bOnlyGetActive As Boolean = True, Optional ByVal bCombineMakeModel As Boolean = False) As DataSet
        'Gets ALL the equipment from the DB for a given exercise type

        Try
            Dim dsEquipment As DataSet
            Dim iNumRows As Integer
            Dim sWhere As String
            Dim sSQLCmd As String
            Dim sEquipmentMakeModelField As String

            dsEquipment = New DataSet

            sWhere = ""
            sEquipmentMakeModelField = ""

            If bOnlyGetActive = True Then
                sWhere = "AND Is_Active = " & util.BoolValue(True) & " "
            End If

            If bCombineMakeModel = True Then
                ' The combined form replaces the two separate columns with one named MakeModel, so
                ' readers of that DataSet must not look for Equipment_Make or Equipment_Model. In
                ' Jet SQL, + yields Null if either part is Null.
                sEquipmentMakeModelField = "Equipment_Make + ' ' + Equipment_Model AS MakeModel, "
            Else
                sEquipmentMakeModelField = "Equipment_Make, Equipment_Model, "
            End If

            sSQLCmd = "SELECT Equipment_ID, Exercise_Type_ID, " & sEquipmentMakeModelField & "Equipment_Type, Equipment_Cost, Purchase_Date, Is_Active, Sort_Order FROM Equipment " & _
                "WHERE Exercise_Type_ID = " & iExTypeID & " " & sWhere & "ORDER BY Sort_Order"

            db.ExecSQL(sSQLCmd, iNumRows, dsEquipment)

            GetAllEquipment = dsEquipment

        Catch ex As Exception
            Throw New Exception("clsEquipment.GetAllEquipment->" & ex.Message, ex)
        End Try

    End Function
#End Region

#Region "GetEquipment method"
    Public Sub GetEquipment()
        'Gets a given equipment item

        Try
            Dim dsEquipment As DataSet
            Dim iNumRows As Integer
            Dim sSQLCmd As String

            dsEquipment = New DataSet

            sSQLCmd = "SELECT Equipment_ID, Exercise_Type_ID, Equipment_Make, Equipment_Model, Equipment_Type, Equipment_Cost, Purchase_Date, Is_Active, Sort_Order FROM Equipment " & _
                "WHERE Equipment_ID = " & iEquipmentID

            db.ExecSQL(sSQLCmd, iNumRows, dsEquipment)

            If iNumRows > 0 Then
                ' The type falls back to -1 here, unlike the 0 that courses use, so after a load
                ' with no type value, EquipmentExists throws instead of querying.
                iExTypeID = util.DsIntField(dsEquipment.Tables(0), 0, "Exercise_Type_ID", -1)
                sEquipmentMake = util.DsStrField(dsEquipment.Tables(0), 0, "Equipment_Make", False, Nothing)
                sEquipmentModel = util.DsStrField(dsEquipment.Tables(0), 0, "Equipment_Model", False, Nothing)
                sEquipmentType = util.DsStrField(dsEquipment.Tables(0), 0, "Equipment_Type", False, Nothing)
                fEquipmentCost = util.DsFltField(dsEquipment.Tables(0), 0, "Equipment_Cost", 0)
                ' The date text is wrapped in # marks before CDate converts it.
                dtPurchaseDate = CDate("#" & util.DsStrField(dsEquipment.Tables(0), 0, "Purchase_Date", False, Nothing) & "#")
                ' The text returned by util.BoolToString for the integer flag is converted
                ' implicitly to Boolean when assigned.
                bIsActive = util.BoolToString(util.DsIntField(dsEquipment.Tables(0), 0, "Is_Active", 0), "True", "False")
                iSortOrder = util.DsIntField(dsEquipment.Tables(0), 0, "Sort_Order", 0)
            End If

        Catch ex As Exception
            Throw New Exception("clsEquipment.GetEquipment->" & ex.Message, ex)
        End Try

    End Sub
#End Region

#Region "EquipmentExists helper function"
    Public Function EquipmentExists() As Boolean

        Try
            Dim sChkMake As String
            Dim sSQLCmd As String

            sChkMake = ""

            ' Unlike CourseExists, a negative type is treated as a caller error and throws instead
            ' of returning False.
            If iExTypeID > -1 Then
                ' Both make and model must match exactly within the same type, and each passes
                ' through util.AddApostrophe before being placed inside the quotes.
                sSQLCmd = "SELECT Equipment_Make FROM Equipment WHERE Equipment_Make = '" & util.AddApostrophe(sEquipmentMake) & "' AND Equipment_Model = '" & util.AddApostrophe(sEquipmentModel) & "' AND Exercise_Type_ID = " & iExTypeID
                db.ExecScalarSQL(sSQLCmd, sChkMake)
            Else
                Throw New Exception("Programming Error! No Exercise_Type_ID passed in to this function.")
            End If

            EquipmentExists = Not sChkMake = ""

        Catch ex As Exception
            Throw New Exception("clsEquipment.EquipmentExists->" & ex.Message, ex)
        End Try

    End Function
#End Region

#Region "class property procedures"
    Public Property Equipment_ID() As Integer
        Get
            Equipment_ID = iEquipmentID
        End Get
        Set(ByVal Value As Integer)
            iEquipmentID = Value
        End Set
    End Property

    Public Property Exercise_Type_ID() As Integer
        Get
            Exercise_Type_ID = iExTypeID
        End Get
        Set(ByVal Value As Integer)
            iExTypeID = Value
        End Set
    End Property

    Public Property Equipment_Make() As String
        Get
            Equipment_Make = sEquipmentMake
        End Get
        Set(ByVal Value As String)
            sEquipmentMake = Value
        End Set
    End Property

    Public Property Equipment_Model() As String
        Get
            Equipment_Model = sEquipmentModel
        End Get
        Set(ByVal Value As String)
            sEquipmentModel = Value
        End Set
    End Property

    Public Property Equipment_Type() As String
        Get
            Equipment_Type = sEquipmentType
        End Get
        Set(ByVal Value As String)
            sEquipmentType = Value
        End Set
    End Property

    Public Property Equipment_Cost() As Double
        Get
            Equipment_Cost = fEquipmentCost
        End Get
        Set(ByVal Value As Double)
            fEquipmentCost = Value
        End Set
    End Property

    Public Property Purchase_Date() As Date
        Get
            Purchase_Date = dtPurchaseDate
        End Get
        Set(ByVal Value As Date)
            dtPurchaseDate = Value
        End Set
    End Property

    Public Property Is_Active() As Boolean
        Get
            Is_Active = bIsActive
        End Get
        Set(ByVal Value As Boolean)
            bIsActive = Value
        End Set
    End Property

    ''' <summary>
    ''' Set by InsertEquipment to the value it assigned, and written back per row by UpdateEquipment
    ''' from the DataTable, not from this property.
    ''' </summary>
    Public Property Sort_Order() As Integer
        Get
            Sort_Order = iSortOrder
        End Get
        Set(ByVal Value As Integer)
            iSortOrder = Value
        End Set
    End Property
#End Region

End Class
