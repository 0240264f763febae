' The local replacement of the accounting service behind the SDK stand-in (DataService, QueryService), written for this project.
' In process; one store per company (realm id) in the folder named by appSettings "LocalServiceDataFolder" (default
' "LocalService" beside the exe), one XML file per entity type. Companies come from appSettings "LocalServiceCompaniesFile"
' (default "Companies.txt" beside the exe; tab-separated RealmId, CompanyName, Country, Line1, City, CountrySubDivisionCode,
' PostalCode, UserEmail). Faults are thrown as the SDK does: IdsException whose InnerException is a ValidationException
' carrying the error items (Message, ErrorCode, Element, Detail).
Imports System.Globalization
Imports System.IO
Imports System.Reflection
Imports System.Text.RegularExpressions
Imports System.Xml.Serialization
Imports Intuit.Ipp.Data

Namespace Intuit.Ipp.LocalService

    Friend Class Store
        Private Const DataNs As String = "Intuit.Ipp.Data"
        Private Const Lit As Char = ChrW(1)
        Private Shared ReadOnly Stores As New Dictionary(Of String, Store)(StringComparer.OrdinalIgnoreCase)
        Private Shared _types As Dictionary(Of String, Type)
        Private Shared _serializer As XmlSerializer

        Private ReadOnly _folder As String
        Private ReadOnly _lists As New Dictionary(Of String, List(Of IntuitEntity))(StringComparer.OrdinalIgnoreCase)
        Private _nextId As Long = 1

#Region "companies, settings, faults"
        Private Shared Function Setting(key As String, dflt As String) As String
            Dim v = System.Configuration.ConfigurationManager.AppSettings(key)
            If String.IsNullOrWhiteSpace(v) Then v = dflt
            If Not Path.IsPathRooted(v) Then v = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, v)
            Return v
        End Function

        ''' <summary>The store of the context's company; the company must be in the companies file and the context must carry a token.</summary>
        Friend Shared Function ForContext(context As Global.Intuit.Ipp.Core.ServiceContext) As Store
            If context Is Nothing Then Throw New Global.Intuit.Ipp.Exception.IdsException("The service context is not set.")
            ' Any access token that is not blank is accepted here. The real service checks the
            ' token itself and answers 401 when it is invalid or expired, not only when it is
            ' missing.
            If context.RequestValidator Is Nothing OrElse String.IsNullOrWhiteSpace(context.RequestValidator.AccessToken) Then
                Throw Fault("AuthenticationFailed", "003200", "", "The remote server returned an error: (401) Unauthorized.", "Unauthorized-401", "401")
            End If
            Dim realm = If(context.RealmId, "").Trim()
            SyncLock Stores
                Dim s As Store = Nothing
                If Not Stores.TryGetValue(realm, s) Then
                    Dim company = FindCompany(realm)
                    If company Is Nothing Then Throw Fault("ApplicationAuthorizationFailed", "003100", "", "The company " & realm & " is not served here.", "Forbidden-403", "403")
                    s = New Store(Path.Combine(Setting("LocalServiceDataFolder", "LocalService"), realm), company)
                    Stores(realm) = s
                End If
                Return s
            End SyncLock
        End Function

        Private Shared Function FindCompany(realm As String) As String()
            Dim f = Setting("LocalServiceCompaniesFile", "Companies.txt")
            If realm = "" OrElse Not File.Exists(f) Then Return Nothing
            For Each ln In File.ReadAllLines(f)
                If ln.Trim() = "" OrElse ln.TrimStart().StartsWith("#") Then Continue For
                Dim c = ln.Split(ControlChars.Tab)
                If c(0).Trim() = realm Then
                    ReDim Preserve c(7)
                    Return c.Select(Function(v) If(v, "").Trim()).ToArray()
                End If
            Next
            Return Nothing
        End Function

        Friend Shared Function Fault(message As String, code As String, element As String, detail As String,
                                     Optional status As String = "BadRequest", Optional httpCode As String = "400") As Global.Intuit.Ipp.Exception.IdsException
            Dim errs As New List(Of Global.Intuit.Ipp.Exception.IdsError) From {New Global.Intuit.Ipp.Exception.IdsError(message, code, element, detail)}
            Return New Global.Intuit.Ipp.Exception.IdsException(status, httpCode, "LocalService", New Global.Intuit.Ipp.Exception.ValidationException(errs))
        End Function

        Private Shared Function Missing(field As String) As Global.Intuit.Ipp.Exception.IdsException
            Return Fault("Required param missing, need to supply the required value for the API", "2020", field, "Required parameter " & field & " is missing in the request")
        End Function

        Private Shared Function NotFound(what As String) As Global.Intuit.Ipp.Exception.IdsException
            Return Fault("Object Not Found", "610", "", "Object Not Found : Something you're trying to use has been made inactive or does not exist: " & what)
        End Function

        Private Shared Function QueryFault(detail As String) As Global.Intuit.Ipp.Exception.IdsException
            Return Fault("QueryValidationError", "4001", "", "QueryValidationError: " & detail)
        End Function
#End Region

#Region "storage"
        Private Sub New(folder As String, company As String())
            _folder = folder
            Directory.CreateDirectory(folder)
            Dim idFile = Path.Combine(folder, "NextId.txt")
            If File.Exists(idFile) Then
                _nextId = CLng(File.ReadAllText(idFile).Trim())
            Else
                Seed(company)
            End If
        End Sub

        ''' <summary>The entity types by name: the public classes of Intuit.Ipp.Data.</summary>
        Private Shared Function DataTypes() As Dictionary(Of String, Type)
            SyncLock Stores
                If _types Is Nothing Then
                    Dim d As New Dictionary(Of String, Type)(StringComparer.OrdinalIgnoreCase)
                    For Each t In GetType(IntuitEntity).Assembly.GetTypes()
                        If t.IsPublic AndAlso t.IsClass AndAlso Not t.IsAbstract AndAlso Not t.IsGenericTypeDefinition AndAlso
                           t.Namespace = DataNs AndAlso t.GetConstructor(Type.EmptyTypes) IsNot Nothing Then d(t.Name) = t
                    Next
                    _types = d
                End If
                Return _types
            End SyncLock
        End Function

        Private Shared Function EntityType(name As String) As Type
            Dim t As Type = Nothing
            If name IsNot Nothing AndAlso DataTypes().TryGetValue(name.Trim(), t) AndAlso GetType(IntuitEntity).IsAssignableFrom(t) Then Return t
            Return Nothing
        End Function

        Private Shared Function Serializer() As XmlSerializer
            SyncLock Stores
                If _serializer Is Nothing Then
                    _serializer = New XmlSerializer(GetType(List(Of IntuitEntity)), DataTypes().Values.Where(Function(t) t IsNot GetType(IntuitEntity)).ToArray())
                End If
                Return _serializer
            End SyncLock
        End Function

        Private Function Entities(typeName As String) As List(Of IntuitEntity)
            Dim l As List(Of IntuitEntity) = Nothing
            If _lists.TryGetValue(typeName, l) Then Return l
            Dim f = Path.Combine(_folder, typeName & ".xml")
            If File.Exists(f) Then
                Using s = File.OpenRead(f)
                    l = CType(Serializer().Deserialize(s), List(Of IntuitEntity))
                End Using
            Else
                l = New List(Of IntuitEntity)
            End If
            _lists(typeName) = l
            Return l
        End Function

        Private Sub Save(typeName As String)
            Dim f = Path.Combine(_folder, typeName & ".xml"), tmp = f & ".tmp"
            Using s = File.Create(tmp)
                Serializer().Serialize(s, Entities(typeName))
            End Using
            If File.Exists(f) Then File.Delete(f)
            File.Move(tmp, f)
            File.WriteAllText(Path.Combine(_folder, "NextId.txt"), _nextId.ToString(CultureInfo.InvariantCulture))
        End Sub

        Private Function Find(typeName As String, id As String) As IntuitEntity
            If String.IsNullOrWhiteSpace(id) Then Return Nothing
            Dim t = EntityType(typeName)
            If t Is Nothing Then Return Nothing
            Return Entities(t.Name).FirstOrDefault(Function(e) e.Id = id.Trim())
        End Function
#End Region

#Region "object graph helpers"
        Private Shared Function IsData(o As Object) As Boolean
            Return o IsNot Nothing AndAlso o.GetType().IsClass AndAlso o.GetType().Namespace = DataNs
        End Function

        Private Shared Function Props(t As Type) As PropertyInfo()
            Return t.GetProperties(BindingFlags.Public Or BindingFlags.Instance).Where(Function(p) p.CanRead AndAlso p.GetIndexParameters().Length = 0).ToArray()
        End Function

        Private Shared Function Prop(t As Type, name As String) As PropertyInfo
            Return Props(t).FirstOrDefault(Function(p) String.Equals(p.Name, name, StringComparison.OrdinalIgnoreCase))
        End Function

        Private Shared Function GetV(o As Object, name As String) As Object
            Dim p = If(o Is Nothing, Nothing, Prop(o.GetType(), name))
            Return If(p Is Nothing, Nothing, p.GetValue(o, Nothing))
        End Function

        Private Shared Sub SetV(o As Object, name As String, v As Object)
            Dim p = Prop(o.GetType(), name)
            If p IsNot Nothing AndAlso p.CanWrite Then p.SetValue(o, v, Nothing)
        End Sub

        ''' <summary>A deep copy of a data object (its properties and public fields, arrays included).</summary>
        Friend Shared Function Clone(o As Object) As Object
            If o Is Nothing Then Return Nothing
            Dim t = o.GetType()
            If t.IsArray Then
                Dim a = DirectCast(o, Array), r = Array.CreateInstance(t.GetElementType(), a.Length)
                For i = 0 To a.Length - 1
                    r.SetValue(Clone(a.GetValue(i)), i)
                Next
                Return r
            End If
            If Not IsData(o) Then Return o
            Dim c = Activator.CreateInstance(t)
            For Each p In Props(t)
                If p.CanWrite Then p.SetValue(c, Clone(p.GetValue(o, Nothing)), Nothing)
            Next
            For Each f In t.GetFields(BindingFlags.Public Or BindingFlags.Instance)
                f.SetValue(c, Clone(f.GetValue(o)))
            Next
            Return c
        End Function

        ''' <summary>Every data object reachable from root (root included).</summary>
        Private Shared Function Graph(root As Object) As List(Of Object)
            Dim r As New List(Of Object), todo As New Stack(Of Object)
            todo.Push(root)
            While todo.Count > 0
                Dim o = todo.Pop()
                If Not IsData(o) OrElse r.Any(Function(x) x Is o) Then Continue While
                r.Add(o)
                For Each p In Props(o.GetType())
                    Dim v = p.GetValue(o, Nothing)
                    If TypeOf v Is Array Then
                        For Each e In DirectCast(v, Array)
                            todo.Push(e)
                        Next
                    Else
                        todo.Push(v)
                    End If
                Next
            End While
            Return r
        End Function

        ''' <summary>Marks every value that is set as specified (its XSpecified flag), so that it is kept when stored.</summary>
        Private Shared Sub MarkSpecified(root As Object)
            For Each o In Graph(root)
                For Each p In Props(o.GetType())
                    If p.PropertyType IsNot GetType(Boolean) OrElse Not p.CanWrite OrElse Not p.Name.EndsWith("Specified") Then Continue For
                    Dim b = o.GetType().GetProperty(p.Name.Substring(0, p.Name.Length - 9))
                    If b Is Nothing OrElse b.GetIndexParameters().Length > 0 Then Continue For
                    Dim v = b.GetValue(o, Nothing)
                    If v IsNot Nothing AndAlso (Not v.GetType().IsValueType OrElse Not v.Equals(Activator.CreateInstance(v.GetType()))) Then p.SetValue(o, True, Nothing)
                Next
            Next
        End Sub

        ''' <summary>The name a reference to e carries.</summary>
        Private Shared Function DisplayOf(e As Object) As String
            For Each n In {"FullyQualifiedName", "DisplayName", "Name", "CompanyName", "DocNumber"}
                Dim v = TryCast(GetV(e, n), String)
                If Not String.IsNullOrWhiteSpace(v) Then Return v
            Next
            Return ""
        End Function

        Private Shared Function Money(d As Decimal) As Decimal
            Return Math.Round(d, 2, MidpointRounding.AwayFromZero)
        End Function
#End Region

#Region "operations"
        Private Shared Function Incoming(entity As Object) As IntuitEntity
            If entity Is Nothing Then Throw Missing("entity")
            If Not TypeOf entity Is IntuitEntity OrElse EntityType(entity.GetType().Name) Is Nothing Then
                Throw Fault("Unsupported Operation", "500", "", "Operation not supported for " & entity.GetType().Name)
            End If
            Return DirectCast(Clone(entity), IntuitEntity)
        End Function

        Friend Function Add(entity As Object) As Object
            SyncLock Me
                Return Clone(Insert(Incoming(entity)))
            End SyncLock
        End Function

        Private Function Insert(x As IntuitEntity, Optional fixedId As String = Nothing) As IntuitEntity
            Prepare(x, Nothing)
            If fixedId IsNot Nothing Then
                x.Id = fixedId
            Else
                x.Id = _nextId.ToString(CultureInfo.InvariantCulture)
                _nextId += 1
            End If
            x.SyncToken = "0"
            x.MetaData = New ModificationMetaData With {.CreateTime = Now, .LastUpdatedTime = Now}
            Entities(x.GetType().Name).Add(x)
            Changed(x)
            Return x
        End Function

        ''' <summary>The stored entity x stands for, after its Id and SyncToken are checked.</summary>
        Private Function Current(x As IntuitEntity) As IntuitEntity
            If String.IsNullOrWhiteSpace(x.Id) Then Throw Missing("Id")
            Dim old = Find(x.GetType().Name, x.Id)
            If old Is Nothing Then Throw NotFound(x.GetType().Name & " " & x.Id)
            If String.IsNullOrWhiteSpace(x.SyncToken) Then Throw Missing("SyncToken")
            If x.SyncToken.Trim() <> old.SyncToken Then
                Throw Fault("Stale Object Error", "5010", "", "Stale Object Error : You and someone else were working on " & x.GetType().Name & " " & x.Id &
                            " at the same time. The other change was saved first (SyncToken " & old.SyncToken & ", not " & x.SyncToken & "), so yours was not.")
            End If
            Return old
        End Function

        Friend Function Update(entity As Object) As Object
            SyncLock Me
                Dim x = Incoming(entity)
                Dim old = Current(x)
                Prepare(x, old)
                x.Id = old.Id
                x.SyncToken = (CLng(old.SyncToken) + 1).ToString(CultureInfo.InvariantCulture)
                x.MetaData = New ModificationMetaData With {.CreateTime = If(old.MetaData Is Nothing, Now, old.MetaData.CreateTime), .LastUpdatedTime = Now}
                Dim l = Entities(x.GetType().Name)
                ' The incoming entity replaces the stored one whole, so any field it leaves empty
                ' is lost. The real service does this only on a full update; on a sparse update it
                ' keeps the fields that were not sent.
                l(l.IndexOf(old)) = x
                Changed(x)
                Return Clone(x)
            End SyncLock
        End Function

        Friend Function Delete(entity As Object) As Object
            SyncLock Me
                Dim x = Incoming(entity)
                Dim old = Current(x)
                If Not (TypeOf old Is Transaction OrElse TypeOf old Is TimeActivity OrElse TypeOf old Is Attachable) Then
                    Throw Fault("Unsupported Operation", "500", "", "Operation Delete is not supported for " & old.GetType().Name & "; make it inactive instead.")
                End If
                Entities(old.GetType().Name).Remove(old)
                Changed(old)
                Return Clone(old)
            End SyncLock
        End Function


        Private Sub Changed(x As IntuitEntity)
            Save(x.GetType().Name)
            If TypeOf x Is Payment OrElse TypeOf x Is BillPayment OrElse TypeOf x Is Invoice OrElse TypeOf x Is CreditMemo OrElse TypeOf x Is Bill Then Rebalance()
        End Sub
#End Region

#Region "validation, defaults and totals"
        Private Sub Prepare(x As IntuitEntity, old As IntuitEntity)
            MarkSpecified(x)
            CheckReferences(x)
            If TypeOf x Is Customer OrElse TypeOf x Is Vendor OrElse TypeOf x Is Employee Then
                PreparePerson(x, old)
            ElseIf Prop(x.GetType(), "Name") IsNot Nothing Then
                PrepareNamed(x, old)
            End If
            Dim act = Prop(x.GetType(), "ActiveSpecified")
            If act IsNot Nothing AndAlso Not CBool(act.GetValue(x, Nothing)) Then SetV(x, "Active", True) : SetV(x, "ActiveSpecified", True)
            If TypeOf x Is Account Then PrepareAccount(DirectCast(x, Account))
            If TypeOf x Is Item Then PrepareItem(DirectCast(x, Item))
            If TypeOf x Is Term AndAlso String.IsNullOrWhiteSpace(DirectCast(x, Term).Type) Then DirectCast(x, Term).Type = "STANDARD"
            If TypeOf x Is Transaction Then PrepareTransaction(DirectCast(x, Transaction), old)
            If TypeOf x Is TimeActivity Then
                Dim ta = DirectCast(x, TimeActivity)
                If ta.TxnDate = Date.MinValue Then ta.TxnDate = Today : ta.TxnDateSpecified = True
            End If
        End Sub

        ''' <summary>The entity types a reference property points to; Nothing for references that are not checked.</summary>
        Private Shared Function Targets(propName As String, owner As IntuitEntity, holder As Object, r As ReferenceType) As String()
            Select Case propName.ToLowerInvariant()
                Case "customerref" : Return {"Customer"}
                Case "vendorref" : Return {"Vendor"}
                Case "employeeref" : Return {"Employee"}
                Case "itemref" : Return {"Item"}
                Case "accountref", "araccountref", "apaccountref", "deposittoaccountref", "incomeaccountref", "expenseaccountref", "assetaccountref", "discountaccountref"
                    Return {"Account"}
                Case "classref" : Return {"Class"}
                Case "departmentref" : Return {"Department"}
                Case "salestermref", "termref" : Return {"Term"}
                Case "paymentmethodref" : Return {"PaymentMethod"}
                Case "taxcoderef", "txntaxcoderef", "salestaxcoderef", "purchasetaxcoderef", "defaulttaxcoderef" : Return {"TaxCode"}
                Case "taxrateref" : Return {"TaxRate"}
                Case "parentref" : Return {owner.GetType().Name}
                Case "entityref"
                    If Not String.IsNullOrWhiteSpace(r.type) AndAlso {"Customer", "Vendor", "Employee"}.Contains(r.type.Trim(), StringComparer.OrdinalIgnoreCase) Then Return {r.type.Trim()}
                    Return {"Customer", "Vendor", "Employee"}
                Case "anyintuitobject"
                    If TypeOf holder Is TimeActivity Then Return {If(DirectCast(holder, TimeActivity).[NameOf] = TimeActivityEmployeeTypeEnum.Vendor, "Vendor", "Employee")}
            End Select
            Return Nothing
        End Function

        ''' <summary>Every reference with an Id must point to an active entity of its kind; its name is filled in from it.</summary>
        Private Sub CheckReferences(x As IntuitEntity)
            For Each o In Graph(x)
                For Each p In Props(o.GetType())
                    Dim r = TryCast(p.GetValue(o, Nothing), ReferenceType)
                    If r Is Nothing Then Continue For
                    Dim kinds = Targets(p.Name, x, o, r)
                    If kinds Is Nothing Then Continue For
                    If String.IsNullOrWhiteSpace(r.Value) Then
                        If String.IsNullOrWhiteSpace(r.name) Then Continue For
                        Throw Fault("Invalid Reference Id", "2500", p.Name, "Invalid Reference Id : " & p.Name & " '" & r.name & "' has no Id")
                    End If
                    Dim hit As IntuitEntity = Nothing
                    For Each k In kinds
                        hit = Find(k, r.Value)
                        If hit IsNot Nothing Then Exit For
                    Next
                    If hit Is Nothing Then Throw Fault("Invalid Reference Id", "2500", p.Name, "Invalid Reference Id : " & kinds(0) & " " & r.Value & " given in " & p.Name & " does not exist")
                    If p.Name = "ParentRef" AndAlso hit.GetType() Is x.GetType() AndAlso hit.Id = x.Id Then Throw Fault("Invalid Reference Id", "2500", p.Name, "Invalid Reference Id : an entity can't be its own parent")
                    If TypeOf GetV(hit, "Active") Is Boolean AndAlso Not CBool(GetV(hit, "Active")) Then
                        Throw NotFound(hit.GetType().Name & " " & hit.Id & " (" & DisplayOf(hit) & ") is inactive")
                    End If
                    r.Value = hit.Id
                    r.name = DisplayOf(hit)
                    If p.Name.Equals("EntityRef", StringComparison.OrdinalIgnoreCase) Then r.type = hit.GetType().Name
                Next
            Next
        End Sub

        Private Shared Function Duplicate(kind As String) As Global.Intuit.Ipp.Exception.IdsException
            Return Fault("Duplicate Name Exists Error", "6240", "", "The name supplied already exists. : Another " & kind & " is already using this name. Please use a different name.")
        End Function

        Private Shared Sub NoColon(name As String, field As String)
            If name.Contains(":") Then Throw Fault("Invalid Name", "6210", field, "Invalid name : " & field & " can't contain a colon (:) : " & name)
        End Sub

        ''' <summary>Customers, vendors and employees share one name space: their DisplayName.</summary>
        Private Sub PreparePerson(x As IntuitEntity, old As IntuitEntity)
            Dim dn = Trim(CStr(GetV(x, "DisplayName")))
            If dn = "" Then dn = Trim(CStr(GetV(x, "CompanyName")))
            If dn = "" Then dn = String.Join(" ", {"Title", "GivenName", "MiddleName", "FamilyName", "Suffix"}.Select(Function(n) Trim(CStr(GetV(x, n)))).Where(Function(s) s <> ""))
            If dn = "" Then Throw Missing("DisplayName")
            NoColon(dn, "DisplayName")
            For Each k In {"Customer", "Vendor", "Employee"}
                For Each e In Entities(k)
                    If e IsNot old AndAlso String.Equals(Trim(CStr(GetV(e, "DisplayName"))), dn, StringComparison.OrdinalIgnoreCase) Then Throw Duplicate("customer, vendor or employee")
                Next
            Next
            SetV(x, "DisplayName", dn)
            If Trim(CStr(GetV(x, "PrintOnCheckName"))) = "" Then SetV(x, "PrintOnCheckName", dn)
            Dim c = TryCast(x, Customer)
            If c Is Nothing Then Return
            Dim parent = If(c.ParentRef Is Nothing, Nothing, TryCast(Find("Customer", c.ParentRef.Value), Customer))
            c.Job = parent IsNot Nothing : c.JobSpecified = c.Job
            c.Level = If(parent Is Nothing, 0, parent.Level + 1) : c.LevelSpecified = True
            c.FullyQualifiedName = If(parent Is Nothing, dn, parent.FullyQualifiedName & ":" & dn)
        End Sub

        ''' <summary>Lists with a Name: unique by FullyQualifiedName (Parent:Child) where the list has one, else by Name.</summary>
        Private Sub PrepareNamed(x As IntuitEntity, old As IntuitEntity)
            Dim name = Trim(CStr(GetV(x, "Name")))
            If name = "" Then Throw Missing("Name")
            SetV(x, "Name", name)
            Dim key = name
            If Prop(x.GetType(), "FullyQualifiedName") IsNot Nothing Then
                NoColon(name, "Name")
                Dim pr = TryCast(GetV(x, "ParentRef"), ReferenceType)
                Dim parent = If(pr Is Nothing, Nothing, Find(x.GetType().Name, pr.Value))
                key = If(parent Is Nothing, name, CStr(GetV(parent, "FullyQualifiedName")) & ":" & name)
                SetV(x, "FullyQualifiedName", key)
                For Each n In {"SubAccount", "SubItem", "SubClass", "SubDepartment"}
                    SetV(x, n, parent IsNot Nothing)
                    SetV(x, n & "Specified", True)
                Next
                If parent IsNot Nothing Then SetV(x, "Level", CInt(If(GetV(parent, "Level"), 0)) + 1) : SetV(x, "LevelSpecified", True)
            End If
            Dim kf = If(Prop(x.GetType(), "FullyQualifiedName") IsNot Nothing, "FullyQualifiedName", "Name")
            For Each e In Entities(x.GetType().Name)
                If e IsNot old AndAlso String.Equals(Trim(CStr(GetV(e, kf))), key, StringComparison.OrdinalIgnoreCase) Then Throw Duplicate(x.GetType().Name.ToLowerInvariant())
            Next
        End Sub

        Private Shared ReadOnly SubTypes As String() = {"Checking", "AccountsReceivable", "OtherCurrentAssets", "OtherFixedAssets", "OtherLongTermAssets",
            "AccountsPayable", "CreditCard", "OtherCurrentLiabilities", "OtherLongTermLiabilities", "OpeningBalanceEquity", "SalesOfProductIncome",
            "SuppliesMaterialsCogs", "OtherMiscellaneousServiceCost", "OtherMiscellaneousIncome", "OtherMiscellaneousExpense", "OtherNonPosting"}

        Private Shared Sub PrepareAccount(a As Account)
            If Not [Enum].IsDefined(GetType(AccountTypeEnum), a.AccountType) Then Throw Fault("Invalid Enumeration", "2130", "AccountType", "Invalid Enumeration : " & CInt(a.AccountType))
            a.AccountTypeSpecified = True
            If String.IsNullOrWhiteSpace(a.AccountSubType) Then a.AccountSubType = SubTypes(CInt(a.AccountType))
        End Sub

        Private Shared Sub PrepareItem(i As Item)
            If Not [Enum].IsDefined(GetType(ItemTypeEnum), i.Type) Then Throw Fault("Invalid Enumeration", "2130", "Type", "Invalid Enumeration : " & CInt(i.Type))
            i.TypeSpecified = True
            If i.Type = ItemTypeEnum.Service OrElse i.Type = ItemTypeEnum.NonInventory OrElse i.Type = ItemTypeEnum.Inventory Then
                If i.IncomeAccountRef Is Nothing OrElse String.IsNullOrWhiteSpace(i.IncomeAccountRef.Value) Then Throw Missing("IncomeAccountRef")
            End If
            If i.Type = ItemTypeEnum.Inventory Then
                If i.AssetAccountRef Is Nothing OrElse String.IsNullOrWhiteSpace(i.AssetAccountRef.Value) Then Throw Missing("AssetAccountRef")
                If i.ExpenseAccountRef Is Nothing OrElse String.IsNullOrWhiteSpace(i.ExpenseAccountRef.Value) Then Throw Missing("ExpenseAccountRef")
                i.TrackQtyOnHand = True : i.TrackQtyOnHandSpecified = True : i.QtyOnHandSpecified = True
                ' A missing inventory start date becomes today here, whereas the real service
                ' rejects an inventory item that has none.
                If i.InvStartDate = Date.MinValue Then i.InvStartDate = Today
                i.InvStartDateSpecified = True
            End If
        End Sub

        ''' <summary>A reference to the first active account of the type (and sub type), or Nothing.</summary>
        Private Function DefaultAccount(t As AccountTypeEnum, Optional subType As String = Nothing) As ReferenceType
            Dim a = Entities("Account").Cast(Of Account)().FirstOrDefault(Function(e) e.Active AndAlso e.AccountType = t AndAlso (subType Is Nothing OrElse e.AccountSubType = subType))
            Return If(a Is Nothing, Nothing, New ReferenceType With {.Value = a.Id, .name = a.FullyQualifiedName})
        End Function

        Private Function NextDocNumber(typeName As String) As String
            Dim n As Long = 1000
            For Each e In Entities(typeName).Cast(Of Transaction)()
                Dim v As Long
                If Long.TryParse(e.DocNumber, v) AndAlso v > n Then n = v
            Next
            Return (n + 1).ToString(CultureInfo.InvariantCulture)
        End Function

        ''' <summary>The amount of a line, from Qty * UnitPrice when only those are given.</summary>
        Private Shared Function LineAmount(l As Line) As Decimal
            If l.Amount = 0 AndAlso l.AnyIntuitObject IsNot Nothing Then
                Dim q = GetV(l.AnyIntuitObject, "Qty"), p = GetV(l.AnyIntuitObject, "UnitPrice")
                If TypeOf q Is Decimal AndAlso TypeOf p Is Decimal Then l.Amount = Money(CDec(q) * CDec(p))
            End If
            If l.Amount <> 0 Then l.AmountSpecified = True
            Return l.Amount
        End Function

        ''' <summary>The open balance of a document a payment can be applied to (MaxValue when it has none).</summary>
        Private Shared Function OpenBalance(doc As IntuitEntity) As Decimal
            If TypeOf doc Is SalesTransaction Then Return DirectCast(doc, SalesTransaction).Balance
            If TypeOf doc Is Bill Then Return DirectCast(doc, Bill).Balance
            If TypeOf doc Is VendorCredit Then Return DirectCast(doc, VendorCredit).TotalAmt
            Return Decimal.MaxValue
        End Function

        Private Shared Function Links(t As Transaction, defaultType As String) As IEnumerable(Of Tuple(Of String, String, Decimal))
            Dim r As New List(Of Tuple(Of String, String, Decimal))
            If t Is Nothing OrElse t.Line Is Nothing Then Return r
            For Each l In t.Line
                If l Is Nothing OrElse l.LinkedTxn Is Nothing Then Continue For
                For Each lt In l.LinkedTxn
                    If lt Is Nothing OrElse String.IsNullOrWhiteSpace(lt.TxnId) Then Continue For
                    Dim tt = If(String.IsNullOrWhiteSpace(lt.TxnType), defaultType, lt.TxnType.Trim())
                    Dim et = EntityType(tt)
                    r.Add(Tuple.Create(If(et Is Nothing, tt, et.Name), lt.TxnId.Trim(), l.Amount))
                Next
            Next
            Return r
        End Function

        ''' <summary>Checks a payment's (or bill payment's) links and returns what it applies to invoices minus what it takes from credits.</summary>
        Private Function Apply(x As Transaction, old As Transaction, defaultType As String) As Decimal
            Dim applied As Decimal = 0
            For Each k In Links(x, defaultType)
                Dim doc = Find(k.Item1, k.Item2)
                If doc Is Nothing Then Throw NotFound("linked " & k.Item1 & " " & k.Item2)
                Dim open = OpenBalance(doc)
                If open <> Decimal.MaxValue Then
                    open += Links(old, defaultType).Where(Function(o) o.Item1 = k.Item1 AndAlso o.Item2 = k.Item2).Sum(Function(o) o.Item3)
                    If k.Item3 > open + 0.005D Then
                        Throw Fault("Business Validation Error", "6000", "", "A business validation error has occurred while processing your request: the amount applied to " &
                                    k.Item1 & " " & DisplayOf(doc) & " (" & k.Item3 & ") is more than its open balance (" & open & ").")
                    End If
                End If
                applied += If(k.Item1 = "CreditMemo" OrElse k.Item1 = "VendorCredit", -k.Item3, k.Item3)
            Next
            Return applied
        End Function

        Private Sub PrepareTransaction(x As Transaction, old As IntuitEntity)
            Dim tn = x.GetType().Name
            If x.TxnDate = Date.MinValue Then x.TxnDate = Today
            x.TxnDateSpecified = True
            Dim lines = If(x.Line, New Line() {}).Where(Function(l) l IsNot Nothing).ToArray()
            x.Line = lines
            For i = 0 To lines.Length - 1
                lines(i).Id = (i + 1).ToString(CultureInfo.InvariantCulture)
                lines(i).LineNum = lines(i).Id
                Dim d = lines(i).AnyIntuitObject
                Dim dt As LineDetailTypeEnum
                If d IsNot Nothing AndAlso [Enum].TryParse(d.GetType().Name, dt) Then lines(i).DetailType = dt : lines(i).DetailTypeSpecified = True
            Next
            If lines.Length = 0 AndAlso Not (TypeOf x Is Payment OrElse TypeOf x Is BillPayment) Then Throw Missing("Line")
            If x.DocNumber Is Nothing OrElse x.DocNumber.Trim() = "" Then
                If old IsNot Nothing Then
                    x.DocNumber = DirectCast(old, Transaction).DocNumber
                ElseIf TypeOf x Is SalesTransaction OrElse TypeOf x Is PurchaseOrder Then
                    x.DocNumber = NextDocNumber(tn)
                End If
            End If

            If TypeOf x Is SalesTransaction Then
                Dim s = DirectCast(x, SalesTransaction)
                If s.CustomerRef Is Nothing AndAlso Not TypeOf x Is SalesReceipt Then Throw Missing("CustomerRef")
                Dim subTotal As Decimal = 0, discount As Decimal = 0
                For Each l In lines
                    Select Case If(l.AnyIntuitObject IsNot Nothing, l.AnyIntuitObject.GetType().Name, If(l.DetailTypeSpecified, l.DetailType.ToString(), ""))
                        Case "DiscountLineDetail"
                            Dim dd = TryCast(l.AnyIntuitObject, DiscountLineDetail)
                            If dd IsNot Nothing AndAlso dd.PercentBased Then l.Amount = Money(subTotal * dd.DiscountPercent / 100D) : l.AmountSpecified = True
                            discount += l.Amount
                        Case "SubTotalLineDetail", "DescriptionOnly", "TaxLineDetail"
                        Case Else
                            subTotal += LineAmount(l)
                    End Select
                Next
                If s.TxnTaxDetail Is Nothing Then s.TxnTaxDetail = New TxnTaxDetail()
                ' Tax is taken as sent, or summed from the tax lines when only those are given. It
                ' is not worked out from the transaction's tax code and the rates behind it, as
                ' the real service does when it calculates tax.
                If s.TxnTaxDetail.TotalTax = 0 AndAlso s.TxnTaxDetail.TaxLine IsNot Nothing Then s.TxnTaxDetail.TotalTax = s.TxnTaxDetail.TaxLine.Where(Function(l) l IsNot Nothing).Sum(Function(l) l.Amount)
                s.TxnTaxDetail.TotalTaxSpecified = True
                s.TotalAmt = Money(subTotal - discount + s.TxnTaxDetail.TotalTax) : s.TotalAmtSpecified = True
                s.Balance = If(TypeOf x Is Invoice OrElse TypeOf x Is CreditMemo, s.TotalAmt, 0D) : s.BalanceSpecified = True
                If (TypeOf x Is Invoice OrElse TypeOf x Is CreditMemo) AndAlso s.ARAccountRef Is Nothing Then s.ARAccountRef = DefaultAccount(AccountTypeEnum.AccountsReceivable)
                If TypeOf x Is SalesReceipt AndAlso s.DepositToAccountRef Is Nothing Then s.DepositToAccountRef = DefaultAccount(AccountTypeEnum.OtherCurrentAsset, "UndepositedFunds")
                Dim cust = If(s.CustomerRef Is Nothing, Nothing, TryCast(Find("Customer", s.CustomerRef.Value), Customer))
                If cust IsNot Nothing Then
                    If s.BillAddr Is Nothing Then s.BillAddr = CType(Clone(cust.BillAddr), PhysicalAddress)
                    If s.ShipAddr Is Nothing Then s.ShipAddr = CType(Clone(cust.ShipAddr), PhysicalAddress)
                End If
                If TypeOf x Is Invoice AndAlso s.DueDate = Date.MinValue Then
                    Dim term = If(s.SalesTermRef Is Nothing, Nothing, TryCast(Find("Term", s.SalesTermRef.Value), Term))
                    s.DueDate = s.TxnDate.AddDays(If(term Is Nothing, 0, term.DueDays)) : s.DueDateSpecified = True
                End If

            ElseIf TypeOf x Is PurchaseByVendor Then
                Dim p = DirectCast(x, PurchaseByVendor)
                If p.VendorRef Is Nothing Then Throw Missing("VendorRef")
                p.TotalAmt = Money(lines.Sum(Function(l) LineAmount(l))) : p.TotalAmtSpecified = True
                If Not TypeOf x Is PurchaseOrder AndAlso p.APAccountRef Is Nothing Then p.APAccountRef = DefaultAccount(AccountTypeEnum.AccountsPayable)
                If TypeOf x Is Bill Then
                    DirectCast(x, Bill).Balance = p.TotalAmt : DirectCast(x, Bill).BalanceSpecified = True
                    If p.DueDate = Date.MinValue Then
                        Dim term = If(p.SalesTermRef Is Nothing, Nothing, TryCast(Find("Term", p.SalesTermRef.Value), Term))
                        p.DueDate = p.TxnDate.AddDays(If(term Is Nothing, 0, term.DueDays)) : p.DueDateSpecified = True
                    End If
                End If

            ElseIf TypeOf x Is Purchase Then
                Dim p = DirectCast(x, Purchase)
                If p.AccountRef Is Nothing Then Throw Missing("AccountRef")
                p.PaymentTypeSpecified = True
                p.TotalAmt = Money(lines.Sum(Function(l) LineAmount(l))) : p.TotalAmtSpecified = True

            ElseIf TypeOf x Is Payment Then
                Dim p = DirectCast(x, Payment)
                If p.CustomerRef Is Nothing Then Throw Missing("CustomerRef")
                If p.ARAccountRef Is Nothing Then p.ARAccountRef = DefaultAccount(AccountTypeEnum.AccountsReceivable)
                If p.DepositToAccountRef Is Nothing Then p.DepositToAccountRef = DefaultAccount(AccountTypeEnum.OtherCurrentAsset, "UndepositedFunds")
                Dim payer = TryCast(Find("Customer", p.CustomerRef.Value), Customer)
                For Each k In Links(p, "Invoice")
                    ' A payment applies to the customer's own documents and to those of its jobs.
                    Dim doc = TryCast(Find(k.Item1, k.Item2), SalesTransaction)
                    Dim owner = If(doc Is Nothing OrElse doc.CustomerRef Is Nothing, Nothing, TryCast(Find("Customer", doc.CustomerRef.Value), Customer))
                    If owner IsNot Nothing AndAlso payer IsNot Nothing AndAlso owner IsNot payer AndAlso
                       Not owner.FullyQualifiedName.StartsWith(payer.FullyQualifiedName & ":", StringComparison.OrdinalIgnoreCase) Then
                        Throw Fault("Business Validation Error", "6000", "", "A business validation error has occurred while processing your request: " & k.Item1 & " " & DisplayOf(doc) & " belongs to another customer.")
                    End If
                Next
                Dim applied = Apply(p, TryCast(old, Transaction), "Invoice")
                If p.TotalAmt = 0 Then p.TotalAmt = applied
                p.TotalAmt = Money(p.TotalAmt) : p.TotalAmtSpecified = True
                p.UnappliedAmt = Money(p.TotalAmt - applied) : p.UnappliedAmtSpecified = True
                If p.UnappliedAmt < 0 Then Throw Fault("Business Validation Error", "6000", "", "A business validation error has occurred while processing your request: the payment amount (" & p.TotalAmt & ") is less than the amount applied (" & applied & ").")

            ElseIf TypeOf x Is BillPayment Then
                Dim p = DirectCast(x, BillPayment)
                If p.VendorRef Is Nothing Then Throw Missing("VendorRef")
                Dim applied = Apply(p, TryCast(old, Transaction), "Bill")
                If p.TotalAmt = 0 Then p.TotalAmt = applied
                p.TotalAmt = Money(p.TotalAmt) : p.TotalAmtSpecified = True

            ElseIf TypeOf x Is Deposit Then
                Dim p = DirectCast(x, Deposit)
                If p.DepositToAccountRef Is Nothing Then Throw Missing("DepositToAccountRef")
                p.TotalAmt = Money(lines.Sum(Function(l) LineAmount(l))) : p.TotalAmtSpecified = True

            ElseIf TypeOf x Is JournalEntry Then
                Dim debit As Decimal = 0, credit As Decimal = 0
                For Each l In lines
                    Dim d = TryCast(l.AnyIntuitObject, JournalEntryLineDetail)
                    If d Is Nothing Then Throw Missing("JournalEntryLineDetail")
                    If d.AccountRef Is Nothing Then Throw Missing("AccountRef")
                    If d.PostingType = PostingTypeEnum.Debit Then debit += l.Amount Else credit += l.Amount
                    d.PostingTypeSpecified = True
                Next
                If Money(debit) <> Money(credit) Then
                    Throw Fault("Business Validation Error", "6000", "", "A business validation error has occurred while processing your request: the journal entry is not balanced (debits " & debit & ", credits " & credit & ").")
                End If
            End If
        End Sub

        ''' <summary>Sets the open balance of every invoice, credit memo and bill from the payments linked to it.</summary>
        Private Sub Rebalance()
            Dim applied As New Dictionary(Of String, Decimal)
            For Each pair In {Tuple.Create("Payment", "Invoice"), Tuple.Create("BillPayment", "Bill")}
                For Each t In Entities(pair.Item1).Cast(Of Transaction)()
                    For Each k In Links(t, pair.Item2)
                        Dim key = k.Item1 & ":" & k.Item2
                        applied(key) = If(applied.ContainsKey(key), applied(key), 0D) + k.Item3
                    Next
                Next
            Next
            For Each tn In {"Invoice", "CreditMemo", "Bill"}
                Dim changedAny = False
                For Each e In Entities(tn)
                    Dim total = CDec(GetV(e, "TotalAmt"))
                    Dim a As Decimal = 0
                    applied.TryGetValue(tn & ":" & e.Id, a)
                    If CDec(GetV(e, "Balance")) <> Money(total - a) Then SetV(e, "Balance", Money(total - a)) : changedAny = True
                Next
                If changedAny Then Save(tn)
            Next
        End Sub
#End Region

#Region "queries"
        Private Class Condition
            Public Path As String
            Public Op As String
            Public Values As New List(Of String)
        End Class

        Private Class ParsedQuery
            Public Entity As Type
            Public IsCount As Boolean
            Public Conditions As New List(Of Condition)
            Public Orders As New List(Of Tuple(Of String, Boolean))
            Public Start As Integer = 1
            Public Max As Integer = 100
        End Class

        ''' <summary>Words, operators, punctuation and quoted literals (marked with a leading Lit char; \' and '' stand for ').</summary>
        Private Shared Function Tokens(q As String) As List(Of String)
            Dim r As New List(Of String), i = 0
            While i < q.Length
                Dim c = q(i)
                If Char.IsWhiteSpace(c) Then
                    i += 1
                ElseIf c = "'"c Then
                    Dim sb As New System.Text.StringBuilder(Lit.ToString())
                    i += 1
                    Do
                        If i >= q.Length Then Throw QueryFault("a quoted value is not closed")
                        If q(i) = "\"c AndAlso i + 1 < q.Length Then
                            sb.Append(q(i + 1)) : i += 2
                        ElseIf q(i) = "'"c AndAlso i + 1 < q.Length AndAlso q(i + 1) = "'"c Then
                            sb.Append("'"c) : i += 2
                        ElseIf q(i) = "'"c Then
                            i += 1 : Exit Do
                        Else
                            sb.Append(q(i)) : i += 1
                        End If
                    Loop
                    r.Add(sb.ToString())
                ElseIf "(),*".IndexOf(c) >= 0 Then
                    r.Add(c.ToString()) : i += 1
                Else
                    Dim ops = "<>=!"
                    Dim j = i
                    If ops.IndexOf(c) >= 0 Then
                        While j < q.Length AndAlso ops.IndexOf(q(j)) >= 0 : j += 1 : End While
                    Else
                        While j < q.Length AndAlso Not Char.IsWhiteSpace(q(j)) AndAlso "(),*'<>=!".IndexOf(q(j)) < 0 : j += 1 : End While
                    End If
                    r.Add(q.Substring(i, j - i)) : i = j
                End If
            End While
            Return r
        End Function

        ''' <summary>SELECT * | COUNT(*) | fields FROM entity [WHERE c {AND c}] [ORDERBY f [ASC|DESC] {, ...}] [STARTPOSITION n] [MAXRESULTS n];
        ''' c = path (=, &lt;&gt;, &lt;, &gt;, &lt;=, &gt;=, LIKE) value | path IN (v, ...).</summary>
        Private Shared Function Parse(q As String) As ParsedQuery
            Dim t = Tokens(If(q, "")), i = 0, r As New ParsedQuery
            Dim peek = Function() If(i < t.Count, t(i).ToUpperInvariant(), "")
            Dim take = Function() As String
                           If i >= t.Count Then Throw QueryFault("the query ends too early: " & q)
                           i += 1
                           Return t(i - 1)
                       End Function
            Dim expect = Sub(w As String)
                             If take().ToUpperInvariant() <> w Then Throw QueryFault("expected " & w & " in: " & q)
                         End Sub
            Dim number = Function() As Integer
                             Dim n As Integer
                             If Not Integer.TryParse(take(), n) Then Throw QueryFault("a number is expected in: " & q)
                             Return n
                         End Function
            expect("SELECT")
            If peek() = "COUNT" Then
                take() : expect("(") : expect("*") : expect(")") : r.IsCount = True
            Else
                ' The field list is skipped, so each row comes back with all of its properties.
                ' The real service fills only the selected fields.
                While peek() <> "FROM" AndAlso i < t.Count : take() : End While
            End If
            expect("FROM")
            Dim en = take()
            r.Entity = EntityType(en)
            If r.Entity Is Nothing Then Throw Fault("QueryParserError", "4000", "", "QueryParserError: Invalid entity: " & en)
            While i < t.Count
                Dim kw = take().ToUpperInvariant()
                Select Case kw
                    Case "WHERE"
                        Do
                            Dim c As New Condition With {.Path = take(), .Op = take().ToUpperInvariant()}
                            If c.Op = "IN" Then
                                expect("(")
                                Do
                                    c.Values.Add(take())
                                    Dim sep = take()
                                    If sep = ")" Then Exit Do
                                    If sep <> "," Then Throw QueryFault("expected , or ) in: " & q)
                                Loop
                            ElseIf {"=", "<>", "!=", "<", ">", "<=", ">=", "LIKE"}.Contains(c.Op) Then
                                c.Values.Add(take())
                            Else
                                Throw QueryFault("unknown operator " & c.Op & " in: " & q)
                            End If
                            CheckPath(r.Entity, c.Path)
                            r.Conditions.Add(c)
                            If peek() <> "AND" Then Exit Do
                            take()
                        Loop
                        If peek() = "OR" Then Throw QueryFault("OR is not supported: " & q)
                    Case "ORDERBY", "ORDER"
                        If kw = "ORDER" Then expect("BY")
                        Do
                            Dim f = take()
                            CheckPath(r.Entity, f)
                            Dim desc = False
                            If peek() = "DESC" OrElse peek() = "ASC" Then desc = take().ToUpperInvariant() = "DESC"
                            r.Orders.Add(Tuple.Create(f, desc))
                            If peek() <> "," Then Exit Do
                            take()
                        Loop
                    Case "STARTPOSITION"
                        r.Start = Math.Max(1, number())
                    Case "MAXRESULTS"
                        r.Max = Math.Min(1000, Math.Max(0, number()))
                    Case Else
                        Throw QueryFault("unexpected " & kw & " in: " & q)
                End Select
            End While
            Return r
        End Function

        Private Shared Sub CheckPath(t As Type, path As String)
            For Each part In path.Split("."c)
                Dim p = If(t Is Nothing, Nothing, Prop(t, part))
                If p Is Nothing AndAlso t IsNot GetType(Object) Then Throw QueryFault("property '" & path & "' is not queryable")
                t = If(p Is Nothing, GetType(Object), p.PropertyType)
            Next
        End Sub

        ''' <summary>The value at a dotted path; a reference stands for its Value (Id).</summary>
        Private Shared Function ValueAt(e As Object, path As String) As Object
            Dim v = e
            For Each part In path.Split("."c)
                If v Is Nothing Then Return Nothing
                v = GetV(v, part)
            Next
            If TypeOf v Is ReferenceType Then Return DirectCast(v, ReferenceType).Value
            Return v
        End Function

        ''' <summary>Compares a stored value with a query literal; Nothing when they can't be compared.</summary>
        Private Shared Function Compare(v As Object, text As String) As Integer?
            Dim s = If(text.StartsWith(Lit), text.Substring(1), text)
            Dim inv = CultureInfo.InvariantCulture
            If TypeOf v Is String Then Return String.Compare(CStr(v), s, StringComparison.OrdinalIgnoreCase)
            If TypeOf v Is Boolean Then
                Dim b As Boolean
                If Boolean.TryParse(s, b) Then Return CBool(v).CompareTo(b)
            ElseIf TypeOf v Is Date Then
                Dim d As Date
                If Date.TryParse(s, inv, DateTimeStyles.AllowWhiteSpaces, d) Then Return CDate(v).CompareTo(d)
            ElseIf TypeOf v Is [Enum] Then
                Dim n As Long
                If Long.TryParse(s, n) Then Return Convert.ToInt64(v).CompareTo(n)
                Return String.Compare(v.ToString(), s, StringComparison.OrdinalIgnoreCase)
            ElseIf TypeOf v Is Decimal OrElse TypeOf v Is Double OrElse TypeOf v Is Integer OrElse TypeOf v Is Long OrElse TypeOf v Is Short Then
                Dim n As Decimal
                If Decimal.TryParse(s, NumberStyles.Float, inv, n) Then Return Convert.ToDecimal(v).CompareTo(n)
            End If
            Return Nothing
        End Function

        Private Shared Function Matches(e As Object, c As Condition) As Boolean
            Dim v = ValueAt(e, c.Path)
            If v Is Nothing Then Return c.Op = "<>" OrElse c.Op = "!="
            If c.Op = "LIKE" Then
                Dim pat = c.Values(0).TrimStart(Lit)
                Dim rx = "^" & String.Join(".*", pat.Split("%"c).Select(Function(p) Regex.Escape(p))) & "$"
                Return Regex.IsMatch(Convert.ToString(v, CultureInfo.InvariantCulture), rx, RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            End If
            If c.Op = "IN" Then Return c.Values.Any(Function(x) Compare(v, x).GetValueOrDefault(1) = 0)
            Dim r = Compare(v, c.Values(0))
            If Not r.HasValue Then Throw QueryFault("the value " & c.Values(0).TrimStart(Lit) & " does not fit " & c.Path)
            Select Case c.Op
                Case "=" : Return r.Value = 0
                Case "<>", "!=" : Return r.Value <> 0
                Case "<" : Return r.Value < 0
                Case ">" : Return r.Value > 0
                Case "<=" : Return r.Value <= 0
                Case Else : Return r.Value >= 0
            End Select
        End Function

        Private Function Run(q As String, defaultType As Type, ByRef p As ParsedQuery) As List(Of IntuitEntity)
            p = Parse(q)
            If defaultType IsNot Nothing AndAlso defaultType IsNot GetType(Object) AndAlso Not defaultType.IsAssignableFrom(p.Entity) Then
                Throw QueryFault(p.Entity.Name & " is not a " & defaultType.Name)
            End If
            Dim pq = p
            Dim rows = Entities(p.Entity.Name).Where(Function(e) pq.Conditions.All(Function(c) Matches(e, c)))
            ' Lists give only their active entries unless the query asks about Active.
            If Prop(p.Entity, "Active") IsNot Nothing AndAlso Not p.Conditions.Any(Function(c) c.Path.Equals("Active", StringComparison.OrdinalIgnoreCase)) Then
                rows = rows.Where(Function(e) CBool(GetV(e, "Active")))
            End If
            Dim idOrder = Function(e As IntuitEntity) As Long
                              Dim n As Long
                              Return If(Long.TryParse(e.Id, n), n, 0)
                          End Function
            Dim sorted = rows.OrderBy(Function(e) 0)
            For Each o In p.Orders
                Dim f = o.Item1
                Dim key = Function(e As IntuitEntity) As Object
                              Dim v = ValueAt(e, f)
                              Return If(TypeOf v Is String, CStr(v).ToUpperInvariant(), v)
                          End Function
                sorted = If(o.Item2, sorted.ThenByDescending(key, Comparer(Of Object).Default), sorted.ThenBy(key, Comparer(Of Object).Default))
            Next
            Return sorted.ThenBy(idOrder).ToList()
        End Function

        Friend Function Query(q As String, defaultType As Type) As List(Of Object)
            SyncLock Me
                Dim p As ParsedQuery = Nothing
                Dim rows = Run(q, defaultType, p)
                ' A count query gives an empty list here. The real service answers it with the
                ' total number of matching entities.
                If p.IsCount Then Return New List(Of Object)
                Return rows.Skip(p.Start - 1).Take(p.Max).Select(Function(e) Clone(e)).ToList()
            End SyncLock
        End Function

#End Region

#Region "seed"
        ''' <summary>A new company: its Company, CompanyInfo and Preferences, and the accounts, terms, payment methods and tax codes an import needs.</summary>
        Private Sub Seed(c As String())
            ' c: RealmId, CompanyName, Country, Line1, City, CountrySubDivisionCode, PostalCode, UserEmail
            Dim addr = Function() New PhysicalAddress With {.Line1 = c(3), .City = c(4), .CountrySubDivisionCode = c(5), .PostalCode = c(6), .Country = c(2)}
            Dim email = New EmailAddress With {.Address = c(7)}
            Insert(New Company With {.CompanyName = c(1), .LegalName = c(1), .CompanyAddr = addr(), .LegalAddr = addr(), .Email = email})
            Insert(New CompanyInfo With {.CompanyName = c(1), .LegalName = c(1), .CompanyAddr = addr(), .LegalAddr = addr(), .Country = c(2),
                                         .Email = CType(Clone(email), EmailAddress), .CompanyStartDate = Today})
            Dim cur = "USD"
            Select Case c(2).ToUpperInvariant()
                Case "CA" : cur = "CAD"
                Case "GB", "UK" : cur = "GBP"
                Case "AU" : cur = "AUD"
            End Select
            Insert(New Preferences With {
                .AccountingInfoPrefs = New CompanyAccountingPrefs With {.UseAccountNumbers = False},
                .SalesFormsPrefs = New SalesFormsPrefs With {.CustomTxnNumbers = False},
                .TaxPrefs = New TaxPrefs With {.UsingSalesTax = True, .PartnerTaxEnabled = False},
                .CurrencyPrefs = New CurrencyPrefs With {.MultiCurrencyEnabled = False, .HomeCurrency = New ReferenceType With {.Value = cur}}})
            For Each a In {Tuple.Create("Checking", AccountTypeEnum.Bank, "Checking"),
                           Tuple.Create("Accounts Receivable (A/R)", AccountTypeEnum.AccountsReceivable, "AccountsReceivable"),
                           Tuple.Create("Undeposited Funds", AccountTypeEnum.OtherCurrentAsset, "UndepositedFunds"),
                           Tuple.Create("Inventory Asset", AccountTypeEnum.OtherCurrentAsset, "Inventory"),
                           Tuple.Create("Accounts Payable (A/P)", AccountTypeEnum.AccountsPayable, "AccountsPayable"),
                           Tuple.Create("Opening Balance Equity", AccountTypeEnum.Equity, "OpeningBalanceEquity"),
                           Tuple.Create("Sales of Product Income", AccountTypeEnum.Income, "SalesOfProductIncome"),
                           Tuple.Create("Services", AccountTypeEnum.Income, "ServiceFeeIncome"),
                           Tuple.Create("Cost of Goods Sold", AccountTypeEnum.CostofGoodsSold, "SuppliesMaterialsCogs"),
                           Tuple.Create("Office Expenses", AccountTypeEnum.Expense, "OfficeGeneralAdministrativeExpenses")}
                Insert(New Account With {.Name = a.Item1, .AccountType = a.Item2, .AccountSubType = a.Item3})
            Next
            Insert(New Term With {.Name = "Due on receipt", .Type = "STANDARD", .DueDays = 0})
            Insert(New Term With {.Name = "Net 30", .Type = "STANDARD", .DueDays = 30})
            Insert(New PaymentMethod With {.Name = "Cash", .Type = "NON_CREDIT_CARD"})
            Insert(New PaymentMethod With {.Name = "Check", .Type = "NON_CREDIT_CARD"})
            Insert(New PaymentMethod With {.Name = "Visa", .Type = "CREDIT_CARD"})
            Insert(New TaxCode With {.Name = "TAX", .Description = "Taxable", .Taxable = True}, "TAX")
            Insert(New TaxCode With {.Name = "NON", .Description = "Non-taxable", .Taxable = False}, "NON")
        End Sub
#End Region

    End Class

End Namespace
