' A LINQ to SQL entity for one row of dbo.tbl_MetricSystemUnit, with three child sets: derived
' units, name translations and inventory units. Integer quantities are shown in a derived unit:
' ConvertToDerivedUnitValue, GetDefaultDerivedUnit and GetDerivedUnitName share one rule, and
' GetDisplayValue joins a value and a name picked by that rule. ConvertToSKU turns a derived-unit
' amount back into an integer by multiplying by the unit's ratio. Setters and the attach/detach
' callbacks raise PropertyChanging before any change and PropertyChanged after it, for change
' tracking.
Imports Torritix.Common.DevTypes
Imports Torritix.Security
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

''' <summary>
''' This is a collection of tbl_MetricSystemUnit at the class tbl_MetricSystemUnit
''' </summary>
<Table(Name:="dbo.tbl_MetricSystemUnit")> Public Class tbl_MetricSystemUnit : Inherits EntityBase : Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

   Private _col_ID As Integer
   Private _col_MeasurementTypeID As Integer
   Private _col_UserID As Nullable(Of Integer)
   Private _tbl_MetricSystemDerivedUnits As EntitySet(Of tbl_MetricSystemDerivedUnit)
   Private _tbl_MetricSystemUnitTranslations As EntitySet(Of tbl_MetricSystemUnitTranslation)
   Private _tbl_InventoryUnits As EntitySet(Of tbl_InventoryUnit)

   ''' <summary>
   ''' One shared instance is reused for every PropertyChanging event. It carries an empty property
   ''' name, so listeners learn that something changed but not which property.
   ''' </summary>
   Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

   Public Overrides Function GetID() As Integer
      Return col_ID
   End Function

   ''' <summary>
   ''' This is computed and has no Column attribute, so it is never read from or written to the
   ''' database.
   ''' </summary>
   Public ReadOnly Property col_Name As String
      Get
         Return GetTranslation()
      End Get
   End Property

   ''' <summary>
   ''' Looks for a translation whose col_RefID is this row's ID and whose lowercased code equals
   ''' Security.User.UserLanguageCode; that value is not lowercased here. Without a match it returns
   ''' the MeasurementType enum name plus a marker, or the bare number if the ID has no enum member.
   ''' </summary>
   Public Function GetTranslation() As String
      Dim NM = tbl_MetricSystemUnitTranslations.Where(Function(t) t.col_RefID = col_ID AndAlso t.col_LanguageCode.ToLower = Security.User.UserLanguageCode).Select(Function(t) t).FirstOrDefault
      If NM IsNot Nothing Then
         Return NM.col_Name
      End If
      Return CType(col_MeasurementTypeID, Common.DevTypes.MeasurementType).ToString & " (*No Transl!)"
   End Function

   ''' <summary>
   ''' The derived units are sorted by ascending ratio, and the largest one whose ratio is at most
   ''' the absolute quantity is picked. Example with ratios 1, 1000 and 1000000: 500 gives 500/1 =
   ''' 500; 2500 fails 2500&lt;1000, passes 2500&lt;1000000 and gives 2.5; 2000000 reaches the last
   ''' index and gives 2.
   ''' </summary>
   Public Function ConvertToDerivedUnitValue(pQuantity As Integer, Optional pDerivedUnit As tbl_MetricSystemDerivedUnit = Nothing) As Decimal
      Dim DUnits As List(Of tbl_MetricSystemDerivedUnit) = tbl_MetricSystemDerivedUnits.OrderBy(Function(e) e.col_Ratio).ToList
      Dim Value As Decimal

      ' An explicit unit skips the selection, and its ratio is looked up again in this unit's own
      ' set by ID.
      If pDerivedUnit IsNot Nothing Then
         Value = pQuantity / DUnits.Where(Function(e) e.col_ID = pDerivedUnit.col_ID).FirstOrDefault.col_Ratio
      Else
         ' With one unit, or a quantity of zero, no division happens and the quantity comes back
         ' unchanged.
         If DUnits.Count = 1 OrElse pQuantity = 0 Then
            Value = pQuantity
         Else
            ' The loop stops at Count-2 because it compares against the next unit's ratio; the
            ' ElseIf on the final pass falls back to the largest unit.
            For i As Integer = 0 To DUnits.Count - 2
               If Math.Abs(pQuantity) < DUnits(i + 1).col_Ratio Then
                  Value = pQuantity / DUnits(i).col_Ratio
                  Exit For
               ElseIf i = DUnits.Count - 2 Then
                  Value = pQuantity / DUnits(i + 1).col_Ratio
                  Exit For
               End If
            Next
            ' Value stays zero only if the loop never ran, which happens when there are no derived
            ' units. The raw quantity is then returned.
            If Value = 0 Then
               Value = pQuantity
            End If
         End If
      End If
      Return Value
   End Function
   ''' <summary>
   ''' Uses the same ordering and comparisons as ConvertToDerivedUnitValue, so the returned unit
   ''' matches the divided value. An exception is the single-unit or zero case, which returns the
   ''' unit flagged col_IsSKU, or Nothing if none is flagged.
   ''' </summary>
   Public Function GetDefaultDerivedUnit(pQuantity As Integer) As tbl_MetricSystemDerivedUnit
      Dim DUnits As List(Of tbl_MetricSystemDerivedUnit) = tbl_MetricSystemDerivedUnits.OrderBy(Function(e) e.col_Ratio).ToList
      If DUnits.Count = 1 OrElse pQuantity = 0 Then
         Return DUnits.Where(Function(e) e.col_IsSKU).FirstOrDefault
      Else
         For i As Integer = 0 To DUnits.Count - 2
            If Math.Abs(pQuantity) < DUnits(i + 1).col_Ratio Then
               Return DUnits(i)
            ElseIf i = DUnits.Count - 2 Then
               Return DUnits(i + 1)
            End If
         Next
         ' This is reached only when there are no derived units, so it returns Nothing.
         Return DUnits.FirstOrDefault
      End If
   End Function
   ''' <summary>
   ''' Mirrors the selection in ConvertToDerivedUnitValue and returns the chosen unit's translated
   ''' name. An empty string is returned when the set is empty and the quantity is not zero.
   ''' </summary>
   Public Function GetDerivedUnitName(pQuantity As Integer, Optional pDerivedUnit As tbl_MetricSystemDerivedUnit = Nothing) As String
      Dim DUnits As List(Of tbl_MetricSystemDerivedUnit) = tbl_MetricSystemDerivedUnits.OrderBy(Function(e) e.col_Ratio).ToList

      If pDerivedUnit IsNot Nothing Then
         Return DUnits.Where(Function(e) e.col_ID = pDerivedUnit.col_ID).FirstOrDefault.GetTranslation
      Else
         If DUnits.Count = 1 OrElse pQuantity = 0 Then
            Return DUnits.Where(Function(e) e.col_IsSKU).FirstOrDefault.GetTranslation
         Else
            For i As Integer = 0 To DUnits.Count - 2
               If Math.Abs(pQuantity) < DUnits(i + 1).col_Ratio Then
                  Return DUnits(i).GetTranslation
               ElseIf i = DUnits.Count - 2 Then
                  Return DUnits(i + 1).GetTranslation
               End If
            Next
            Return ""
         End If
      End If
   End Function

   ''' <summary>
   ''' Both helpers get the same quantity and unit, so the number and its name come from the same
   ''' choice. For example, 2500 with ratios 1, 1000 and 1000000 and format "0.##" gives "2.5" plus
   ''' the name of the 1000-ratio unit.
   ''' </summary>
   Public Function GetDisplayValue(pQuantity As Integer, Optional pDerivedUnit As tbl_MetricSystemDerivedUnit = Nothing, Optional pFormat As String = Nothing) As String
      If pFormat Is Nothing Then
         Return ConvertToDerivedUnitValue(pQuantity, pDerivedUnit).ToString & " " & GetDerivedUnitName(pQuantity, pDerivedUnit)
      Else
         Return ConvertToDerivedUnitValue(pQuantity, pDerivedUnit).ToString(pFormat) & " " & GetDerivedUnitName(pQuantity, pDerivedUnit)
      End If
   End Function
   ''' <summary>
   ''' This is the inverse of the division above, using the unit's ratio from this set. CInt rounds
   ''' a Decimal to the nearest even integer on a tie: 2.5 × 1 gives 2, while 2.5 × 1000 gives 2500.
   ''' </summary>
   Public Function ConvertToSKU(pQuantity As Decimal, pDerivedUnit As tbl_MetricSystemDerivedUnit) As Integer
      Return CInt(pQuantity * tbl_MetricSystemDerivedUnits.Where(Function(e) e.col_ID = pDerivedUnit.col_ID).FirstOrDefault.col_Ratio)
   End Function

   ''' <summary>
   ''' Single throws unless exactly one derived unit has col_IsSKU set.
   ''' </summary>
   Public Function GetDerivedSKU() As tbl_MetricSystemDerivedUnit
      Return tbl_MetricSystemDerivedUnits.Single(Function(m) m.col_IsSKU)
   End Function

   Public Sub New()
      MyBase.New()
      ' Each EntitySet is wired to its attach/detach callbacks, so adding or removing a child
      ' updates that child's back-reference to this unit.
      _tbl_MetricSystemDerivedUnits = New EntitySet(Of tbl_MetricSystemDerivedUnit)(AddressOf attach_tbl_MetricSystemDerivedUnits, AddressOf detach_tbl_MetricSystemDerivedUnits)
      _tbl_MetricSystemUnitTranslations = New EntitySet(Of tbl_MetricSystemUnitTranslation)(AddressOf attach_tbl_MetricSystemUnitTranslations, AddressOf detach_tbl_MetricSystemUnitTranslations)
      _tbl_InventoryUnits = New EntitySet(Of tbl_InventoryUnit)(AddressOf attach_tbl_InventoryUnits, AddressOf detach_tbl_InventoryUnits)
   End Sub

   <Column(Storage:="_col_ID", DbType:="Int NOT NULL", IsPrimaryKey:=True)>
   Public Property col_ID() As Integer
      Get
         Return _col_ID
      End Get
      Set(value As Integer)
         ' Events fire only when the value really differs; PropertyChanging comes before the
         ' assignment and PropertyChanged after it.
         If (_col_ID = value) = False Then
            SendPropertyChanging()
            _col_ID = value
            SendPropertyChanged("col_ID")
         End If
      End Set
   End Property

   <Column(Storage:="_col_MeasurementTypeID", DbType:="Int NOT NULL")>
   Public Property col_MeasurementTypeID() As Integer
      Get
         Return _col_MeasurementTypeID
      End Get
      Set(value As Integer)
         If (_col_MeasurementTypeID = value) = False Then
            SendPropertyChanging()
            _col_MeasurementTypeID = value
            SendPropertyChanged("col_MeasurementTypeID")
         End If
      End Set
   End Property

   <Column(Storage:="_col_UserID", DbType:="Int")>
   Public Property col_UserID() As Nullable(Of Integer)
      Get
         Return _col_UserID
      End Get
      Set(value As Nullable(Of Integer))
         ' Nullable.Equals treats two Nothing values as equal, so setting Nothing over Nothing
         ' raises no events.
         If _col_UserID.Equals(value) = False Then
            SendPropertyChanging()
            _col_UserID = value
            SendPropertyChanged("col_UserID")
         End If
      End Set
   End Property

   ''' <summary>
   ''' Children are joined by their col_MetricSystemUnitID to this row's col_ID.
   ''' </summary>
   <Association(Name:="tbl_MetricSystemUnit_tbl_MetricSystemDerivedUnit", Storage:="_tbl_MetricSystemDerivedUnits", ThisKey:="col_ID", OtherKey:="col_MetricSystemUnitID")>
   Public Property tbl_MetricSystemDerivedUnits() As EntitySet(Of tbl_MetricSystemDerivedUnit)
      Get
         Return _tbl_MetricSystemDerivedUnits
      End Get
      Set(value As EntitySet(Of tbl_MetricSystemDerivedUnit))
         ' Assign replaces the contents but keeps the EntitySet created in the constructor, so its
         ' callbacks stay wired.
         _tbl_MetricSystemDerivedUnits.Assign(value)
      End Set
   End Property

   <Association(Name:="tbl_MetricSystemUnit_tbl_MetricSystemUnitTranslation", Storage:="_tbl_MetricSystemUnitTranslations", ThisKey:="col_ID", OtherKey:="col_RefID")>
   Public Property tbl_MetricSystemUnitTranslations() As EntitySet(Of tbl_MetricSystemUnitTranslation)
      Get
         Return _tbl_MetricSystemUnitTranslations
      End Get
      Set(value As EntitySet(Of tbl_MetricSystemUnitTranslation))
         _tbl_MetricSystemUnitTranslations.Assign(value)
      End Set
   End Property

   <Association(Name:="tbl_MetricSystemUnit_tbl_InventoryUnit", Storage:="_tbl_InventoryUnits", ThisKey:="col_ID", OtherKey:="col_MetricSystemUnitID")>
   Public Property tbl_InventoryUnits() As EntitySet(Of tbl_InventoryUnit)
      Get
         Return _tbl_InventoryUnits
      End Get
      Set(value As EntitySet(Of tbl_InventoryUnit))
         _tbl_InventoryUnits.Assign(value)
      End Set
   End Property

   Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

   Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

   Protected Overridable Sub SendPropertyChanging()
      RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
   End Sub

   Protected Overridable Sub SendPropertyChanged(propertyName As String)
      RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
   End Sub

   Private Sub attach_tbl_MetricSystemDerivedUnits(entity As tbl_MetricSystemDerivedUnit)
      ' The parent raises PropertyChanging before the child's back-reference is set, since adding
      ' a child counts as a change to this entity too.
      SendPropertyChanging()
      entity.tbl_MetricSystemUnit = Me
   End Sub

   Private Sub detach_tbl_MetricSystemDerivedUnits(entity As tbl_MetricSystemDerivedUnit)
      ' Detaching clears the child's back-reference to this unit.
      SendPropertyChanging()
      entity.tbl_MetricSystemUnit = Nothing
   End Sub

   Private Sub attach_tbl_MetricSystemUnitTranslations(entity As tbl_MetricSystemUnitTranslation)
      SendPropertyChanging()
      entity.tbl_MetricSystemUnit = Me
   End Sub

   Private Sub detach_tbl_MetricSystemUnitTranslations(entity As tbl_MetricSystemUnitTranslation)
      SendPropertyChanging()
      entity.tbl_MetricSystemUnit = Nothing
   End Sub

   Private Sub attach_tbl_InventoryUnits(entity As tbl_InventoryUnit)
      SendPropertyChanging()
      entity.tbl_MetricSystemUnit = Me
   End Sub

   Private Sub detach_tbl_InventoryUnits(entity As tbl_InventoryUnit)
      SendPropertyChanging()
      entity.tbl_MetricSystemUnit = Nothing
   End Sub
End Class
