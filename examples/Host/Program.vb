' Does the part of the suite's client program, which loads the server as a COM server: it creates
' the server and drives it through ISAFServer, printing what each job gives.
Imports Mellaria.SAF.SAFServer
Imports Mellaria.SAF.SAFTypeLibNET
Imports Mellaria.SAF.SAFParamsTypeLib
Imports Mellaria.SAF.ServFunctions

Module Program
    Sub Main(ByVal args As String())
        Dim server As New SAFServ()
        Dim host As ISAFServer = server

        ' Table catalogue
        Console.WriteLine("Tables: " & host.TableInfos.Count())
        Console.WriteLine("BBooking module: " & CStr(ParamsValue(host.TableInfos, "BBooking", "SystemDLL")))
        Console.WriteLine("BBooking enabled: " & host.IsEnabled("BBooking"))

        ' Attributes
        Console.WriteLine("Database user: " & CStr(host.Attributes(SAFServerAttributeEnum.safsaDataBaseUser)))
        Console.WriteLine("Demo mode: " & CStr(host.Attributes(SAFServerAttributeEnum.safsaDemoMode)))

        ' Parameter collections
        Dim params As ISAFParams = host.newISAFParams()
        ParamsValue(params, "Order", "Rows", "Qty") = 5
        Console.WriteLine("Order/Rows/Qty: " & CStr(ParamsValue(params, "Order", "Rows", "Qty")))

        ' The host names itself with its initialization code before it opens a session.
        host.Attributes(CType(4, SAFServerAttributeEnum)) = True
        Dim file As String = IO.Path.GetFullPath(If(args.Length > 0, args(0), "demo.db"))

        ' Create a database
        If Not IO.File.Exists(file) Then
            Dim create As ISAFParams = host.newISAFParams()
            ParamsValue(create, "DataPath") = IO.Path.GetDirectoryName(file) & IO.Path.DirectorySeparatorChar
            ParamsValue(create, "DataName") = IO.Path.GetFileName(file)
            ParamsValue(create, "DataType") = DBTypeEnum.MSSQL_OLE_DB_2019
            ParamsValue(create, "User") = "admin"
            ParamsValue(create, "UserInfo") = "admin"
            Console.WriteLine("CreateDatabase: " & CStr(host.Execute("CreateDatabase", create)))
        End If

        ' Open a session
        Console.WriteLine("SAFInit: " & host.SAFInit(file, "admin", "admin", False, DBTypeEnum.MSSQL_OLE_DB_2019))
        Console.WriteLine("Key status: " & CType(host.Attributes(SAFServerAttributeEnum.safsaKeyStatus), Integer))

        ' Business objects and record sets
        Dim document As ISAFObject = host.NewObject("GDocument")
        document.Init()
        document.AddNew()
        document.Field("SAFIndex") = "DOC-" & document.Count
        document.Field("DocDate") = Today
        document.Update()
        Dim documents As ISAFObject = host.InitObject("GDocument", "ID DESC")
        Console.WriteLine("Newest document: " & CStr(documents.Field("SAFIndex")) & " of " & documents.Count)

        ' Statistics
        Console.WriteLine("Documents counted: " & CStr(host.Attributes(SAFServerAttributeEnum.safsaDocsCount)))

        ' Export a table
        Console.WriteLine(New DataMgr().EncodeData(host.InitObject("GDocument"), DataMgr.SetupDefault))

        ' Close the session
        Console.WriteLine("SAFClose: " & host.SAFClose())
    End Sub
End Module
