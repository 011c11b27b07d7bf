' Builds a .NET assembly file on disk from an element's GData using Reflection.Emit. Build runs
' Validate and PreBuild, creates a dynamic assembly and module, and embeds five resource files
' through BuildResources. It then emits a main class derived from GElement with a forwarding
' constructor and one property per generic property. MakeProperty asks GetSubClass for a nested
' type whenever a list-of-object property appears, and MakeSubClass queues those types in
' ChildObjectsBuilder so Build can create them before the main type. All of this work runs through
' shared fields (the module builder, current GData, resource counter, sub-class cache and open
' resource streams), so one build must finish before the next starts.
Imports ElementGeneric
Imports ElementGeneric.ResX
Imports zenleTro
Imports zenleTro.WebElement
Imports System.ComponentModel
Imports System.Resources
Imports System.Reflection
Imports System.Reflection.Emit

Public Class DllBuilder

#Region "declarations"

    ''' <summary>
    ''' Running counter that numbers property UserInfo entries. It is reset to 0 before each culture
    ''' pass in BuildResources, and CreateDataResourcePropertyUserInfo increments it.
    ''' </summary>
    Friend Shared ResourceIndex As Integer
    ''' <summary>
    ''' Module of the assembly being built. Build sets it, and BuildResources, MakeSubClass and
    ''' MakeProperty define resources, types and enums in it.
    ''' </summary>
    Friend Shared CurrentModuleBldr As ModuleBuilder
    ''' <summary>
    ''' GData of the build in progress. PreBuild sets it, and GetSubClass reads it to find child
    ''' object definitions.
    ''' </summary>
    Friend Shared CurrentGData As GData

    ''' <summary>
    ''' Sub-class TypeBuilders that MakeSubClass has queued. Build calls CreateType on each of them
    ''' before it creates the main type.
    ''' </summary>
    Friend Shared ChildObjectsBuilder As List(Of TypeBuilder)
#End Region

#Region "resources"
    ''' <summary>
    ''' These streams are left open after DefineManifestResource because the module reads them when
    ''' the assembly is saved. Build closes them only after aBuilder.Save.
    ''' </summary>
    Friend Shared ResDataStream As IO.FileStream
    Friend Shared ResUserInfoStream As IO.FileStream
    Friend Shared ResUserInfoStreamFR As IO.FileStream

    Friend Shared ResEnumStream As IO.FileStream
    Friend Shared ResEnumStreamFR As IO.FileStream

#End Region

    ''' <summary>
    ''' Attributes applied to every generated get_value and set_value accessor.
    ''' </summary>
    Const GetSetAttr As MethodAttributes =
            MethodAttributes.Public Or
            MethodAttributes.HideBySig

    ''' <summary>
    ''' Always returns True, so Build never stops at this check.
    ''' </summary>
    Friend Shared Function Validate(gData As GData) As Boolean
        Return True
    End Function


    ''' <summary>
    ''' Prepares GData for emission. It reparses the source code, numbers the style zones, refreshes
    ''' the automatic text lists, bumps the build number and resets the per-build caches. It returns
    ''' False, after showing a message, if any step fails.
    ''' </summary>
    Private Shared Function PreBuild(gData As GData) As Boolean
        Try
            CurrentGData = gData

            ' Feeds the current editor code back through the parser. A syntax error is reported
            ' with its message and line instead of letting a broken element be built.
            Dim result = Common.GData.SetSourceCode(Common.GData.GetSourceCode)
            If result.HasError Then
                MsgBox(String.Format(My.Resources.MsgBox._0009, vbCrLf, result.ErrorMessage, result.ErrorLine),
                        MsgBoxStyle.Critical)
                ' Switches to the code tab and marks the failing line so the user sees where the
                ' parse failed.
                Main.TabControl.SelectedTab = Main.TabPageElementCode
                Main.CtlElementCode.ShowError(result.ErrorMessage, CInt(result.ErrorLine))
                Return False
            End If

            ' Appends the parsed blocks to whatever SourceCodeBlocks already holds.
            gData.SourceCodeBlocks.AddRange(result.ChildList)
            '----- refresh code
            Main.CtlElementCode.RefreshCode()


            '----- order
            Dim i As Integer = 1
            ' Numbers style zones 1, 2, 3 … in list order, so a list of three zones gets orders 1,
            ' 2 and 3.
            For Each stylesZone As GStylesZone In gData.StylesZones
                stylesZone.Order = i
                i += 1
            Next

            ' Refreshes the automatic text lists, including ResXListTextAutoEnum, which
            ' BuildResources later writes into Enum.resources.
            gData.UpdateResXListTextAuto()
            '----- increment version
            DirectCast(gData.Info, Elements.ElementInfo).Version = New Version(
                DirectCast(gData.Info, Elements.ElementInfo).Version.Major, DirectCast(gData.Info, Elements.ElementInfo).Version.Minor, DirectCast(gData.Info, Elements.ElementInfo).Version.Build + 1)

            ' Only changed external scripts get a new version, so unchanged ones keep theirs
            ' across builds.
            For Each scriptBlock In gData.ExternalCodes
                If scriptBlock.IsChanged Then scriptBlock.UpdateVersion()
            Next

            '----- initialise
            ChildObjectsBuilder = New List(Of TypeBuilder)
            ' Cleared on every build so that types defined in an earlier ModuleBuilder are never
            ' reused by the new module.
            SubClass = New Dictionary(Of String, Type)

            Return True
        Catch ex As Exception
            MsgBox(String.Format(My.Resources.MsgBox._0010, vbCrLf, ex.Message),
                   MsgBoxStyle.Critical)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Produces the assembly file and returns True on success. It stops with False if PreBuild,
    ''' BuildResources or any emission step fails; each failure path shows a message box.
    ''' </summary>
    Friend Shared Function Build(gData As GData) As Boolean
        '------------------------------------------------------------------------
        If Not Validate(gData) Then Return False
        '------------------------------------------------------------------------
        If Not PreBuild(gData) Then Return False

        Try

            ' The assembly is emitted into a temporary build folder. PathCommon.BuildDllPath
            ' records the full file path so other code can find the output.
            Dim targetDirectory = PathCommon.MakeTempPathBuild()
            Dim outputFile = PathCommon.DllName(gData)
            PathCommon.BuildDllPath = IO.Path.Combine(targetDirectory, outputFile)

            ' The assembly carries the element's version, which PreBuild has just increased by one
            ' build.
            Dim aName As New AssemblyName(gData.UniqueName) With {
                .Version = DirectCast(gData.Info, Elements.ElementInfo).Version
            }

            Dim appDomain = Threading.Thread.GetDomain
            ' RunAndSave with a target directory lets the assembly be written to disk by
            ' aBuilder.Save at the end of Build.
            Dim aBuilder = appDomain.DefineDynamicAssembly(aName, AssemblyBuilderAccess.RunAndSave, targetDirectory)
            aBuilder.DefineVersionInfoResource(gData.UniqueName, DirectCast(gData.Info, Elements.ElementInfo).Version.ToString,
                                               "company", "copyright", "trademark")

            ' The module file name matches outputFile, so Save writes a single-file assembly under
            ' that name.
            CurrentModuleBldr = aBuilder.DefineDynamicModule("Main", outputFile)


            '--------------------
            '  Generate Resources
            '--------------------
            If Not BuildResources(gData, targetDirectory) Then Return False

            '-----------------
            '  Main class
            '-----------------
            Dim classBldr As TypeBuilder = CurrentModuleBldr.DefineType(
                name:=gData.UniqueName,
                attr:=TypeAttributes.Public Or
                       TypeAttributes.Serializable,
                parent:=GetType(GElement)
                )

            '  the assembly runs this Main() method
            Dim methodMain As MethodBuilder = classBldr.DefineMethod(
                name:="Main",
                attributes:=MethodAttributes.Public Or
                            MethodAttributes.Static)
            ' The entry point only returns. It exists so SetEntryPoint has a method to point at.
            Dim ilMain = methodMain.GetILGenerator
            ilMain.Emit(OpCodes.Ret)
            aBuilder.SetEntryPoint(methodMain)

            '--------------------
            'Define the constructor.
            '--------------------
            Dim tArg = New Type() {
                GetType(String),
                GetType(Page),
                GetType(String),
                GetType(String)
            }

            ' Signature of the GElement base constructor. It matches tArg with the element type
            ' enum added in front, and the generated constructor supplies that extra value itself.
            Dim tBase = New Type() {
                GetType(Elements.ElementBase.EnuElementType),
                GetType(String),
                GetType(Page),
                GetType(String),
                GetType(String)
            }

            ' If GElement has no constructor with this exact signature, this returns Nothing, and
            ' the Call emitted below would have no target.
            Dim infoConstructorBase As ConstructorInfo =
                    classBldr.BaseType.GetConstructor(tBase)

            ' The generated constructor takes (String, Page, String, String) and forwards them to
            ' the base constructor.
            Dim ilCtor = classBldr.DefineConstructor(
                MethodAttributes.Public,
                CallingConventions.Standard,
                tArg).GetILGenerator
            ' Argument 0 is the instance. The next push is the element type as a 32-bit constant,
            ' which fills the enum slot of the base constructor.
            ilCtor.Emit(OpCodes.Ldarg_0) ' -- Push the 'this' object.
            ilCtor.Emit(OpCodes.Ldc_I4, Convert.ToInt32(gData.Info.ElementType))
            ilCtor.Emit(OpCodes.Ldarg_1)
            ilCtor.Emit(OpCodes.Ldarg_2)
            ilCtor.Emit(OpCodes.Ldarg_3)
            ' Ldarg_3 is the last short form, so the fourth user argument needs the general Ldarg
            ' opcode with index 4.
            ilCtor.Emit(OpCodes.Ldarg, 4)
            ilCtor.Emit(OpCodes.Call, infoConstructorBase) ' -- Call the base constructor.
            ilCtor.Emit(OpCodes.Ret)

            '-----------------
            ' ---- property link to resXFile
            '-----------------
            Dim genericProperties As New List(Of GPropertyBase)
            ' Each image file stored in the ResX lists becomes a hidden Link property named
            ' ResXFileImg_ followed by the key, with a default-value attribute. For a key "logo",
            ' the property is ResXFileImg_logo.
            For Each de In gData.ResXListFileImage
                Dim genericProperty = New GProperty(gData, "ResXFileImg_" & de.Key)
                Dim pFormat = New GPropertyType(genericProperty, "Link", GetType(zenleTro.WebElement.LinksManager.Link))
                pFormat.MakeDefaultValue = True
                genericProperty.Format = pFormat
                genericProperty.Visible = False
                genericProperties.Add(genericProperty)
            Next
            ' Same pattern for non-image files, using the ResXFileOther_ prefix.
            For Each de In gData.ResXListFileOther
                Dim genericProperty = New GProperty(gData, "ResXFileOther_" & de.Key)
                Dim pFormat = New GPropertyType(genericProperty, "Link", GetType(zenleTro.WebElement.LinksManager.Link))
                pFormat.MakeDefaultValue = True
                genericProperty.Format = pFormat
                genericProperty.Visible = False
                genericProperties.Add(genericProperty)
            Next

            ' Properties are emitted in this order: resource links, then About, then the user's
            ' generic properties. Any ListOfObject property among them may queue sub-classes in
            ' ChildObjectsBuilder.
            MakeProperty(classBldr, genericProperties)
            MakeAboutProperty(classBldr)
            MakeProperty(classBldr, gData.GenericProperties)


            '-----------------
            ' ---- child object
            '-----------------
            For Each el In ChildObjectsBuilder
                ' Sub-class types are completed before the main type whose list fields refer to
                ' them.
                el.CreateType()
            Next

            '------------------------
            '  create the Main Type
            '------------------------
            classBldr.CreateType()
            '------------------------
            '  save the assembly
            '------------------------
            aBuilder.Save(outputFile)

            ' The manifest resources were read during Save, so their streams can now be closed.
            ResDataStream.Close()
            ResUserInfoStream.Close()
            ResUserInfoStreamFR.Close()
            ResEnumStream.Close()
            ResEnumStreamFR.Close()

            Return True
        Catch ex As Exception
            ' Any emission error, including an attempt to create a type, ends here and the build
            ' reports failure.
            MsgBox(String.Format("Echec de 'Build' :{0}{1}", vbCrLf, ex.Message), MsgBoxStyle.Critical)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Writes five resource files into the build folder and attaches each one to the module as a
    ''' public manifest resource. The files are Data, UserInfo neutral and FR, and Enum neutral and
    ''' FR. It must run after CurrentModuleBldr is set and before MakeProperty, because the UserInfo
    ''' IDs it assigns are used by the property attributes.
    ''' </summary>
    Friend Shared Function BuildResources(gData As GData, tempPathBuild As String) As Boolean
        Try
            ' creation du fichier de ressources
            Dim ResXDataFilePath As String = IO.Path.Combine(tempPathBuild, "Data.resx")
            Dim ResXUserInfoFilePath As String = IO.Path.Combine(tempPathBuild, "UserInfo.resx")
            Dim ResXUserInfoFilePathFR As String = IO.Path.Combine(tempPathBuild, "UserInfo.fr.resx")

            Dim ResXEnumFilePath As String = IO.Path.Combine(tempPathBuild, "Enum.resx")
            Dim ResXEnumFilePathFR As String = IO.Path.Combine(tempPathBuild, "Enum.fr.resx")


            CreateDataResourceFile(ResXDataFilePath, gData)

            ' Opened after the Using block has closed the writer, so the stream sees the complete
            ' file.
            ResDataStream = New IO.FileStream(ResXDataFilePath, IO.FileMode.Open)
            CurrentModuleBldr.DefineManifestResource("Data.resources",
                                                     ResDataStream,
                                                     ResourceAttributes.Public)

            ' The neutral pass numbers every property from 1, first the element's own properties
            ' and then each child object's list. For example, two element properties and three
            ' child properties get IDs 1 to 5.
            Using reswriterUserInfo As New ResourceWriter(ResXUserInfoFilePath)
                ResourceIndex = 0
                CreateDataResourcePropertyUserInfo(reswriterUserInfo, Nothing, gData.GenericProperties)
                For Each properties In gData.ChildObjects.Values
                    CreateDataResourcePropertyUserInfo(reswriterUserInfo, Nothing, properties)
                Next
            End Using

            ' Opened after the Using block has closed the writer, so the stream sees the complete
            ' file.
            ResUserInfoStream = New IO.FileStream(ResXUserInfoFilePath, IO.FileMode.Open)
            CurrentModuleBldr.DefineManifestResource("UserInfo.resources",
                                                     ResUserInfoStream,
                                                     ResourceAttributes.Public)


            ' Resetting the counter makes the FR pass assign the same IDs in the same order, so
            ' the keys match between UserInfo and UserInfo.fr.
            Using reswriterUserInfoFR As New ResourceWriter(ResXUserInfoFilePathFR)
                ResourceIndex = 0
                CreateDataResourcePropertyUserInfo(reswriterUserInfoFR, "FR", gData.GenericProperties)
                For Each properties In gData.ChildObjects.Values
                    CreateDataResourcePropertyUserInfo(reswriterUserInfoFR, "FR", properties)
                Next
            End Using

            ' Opened after the Using block has closed the writer, so the stream sees the complete
            ' file.
            ResUserInfoStreamFR = New IO.FileStream(ResXUserInfoFilePathFR, IO.FileMode.Open)
            CurrentModuleBldr.DefineManifestResource("UserInfo.fr.resources",
                                                     ResUserInfoStreamFR,
                                                     ResourceAttributes.Public)

            ' Neutral enum texts are read with a Nothing culture. The FR file below uses the same
            ' keys with the "FR" culture.
            Using reswriterEnum As New ResourceWriter(ResXEnumFilePath)
                For Each textResource In gData.ResXListTextAutoEnum
                    reswriterEnum.AddResource(textResource.Key, textResource.Value.Text.GetValue(Nothing))
                Next
            End Using

            ' Opened after the Using block has closed the writer, so the stream sees the complete
            ' file.
            ResEnumStream = New IO.FileStream(ResXEnumFilePath, IO.FileMode.Open)
            CurrentModuleBldr.DefineManifestResource("Enum.resources",
                                                     ResEnumStream,
                                                     ResourceAttributes.Public)


            Using reswriterEnumFR As New ResourceWriter(ResXEnumFilePathFR)
                For Each textResource In gData.ResXListTextAutoEnum
                    reswriterEnumFR.AddResource(textResource.Key, textResource.Value.Text.GetValue("FR"))
                Next
            End Using

            ' Opened after the Using block has closed the writer, so the stream sees the complete
            ' file.
            ResEnumStreamFR = New IO.FileStream(ResXEnumFilePathFR, IO.FileMode.Open)
            CurrentModuleBldr.DefineManifestResource("Enum.fr.resources",
                                                     ResEnumStreamFR,
                                                     ResourceAttributes.Public)

            Return True
        Catch ex As Exception
            ' Shows which step failed. The caller then returns False without building any types.
            MsgBox(String.Format("Echec de 'BuildResources' :{0}{1}", vbCrLf, ex.Message), MsgBoxStyle.Critical)
            Return False
        End Try


    End Function

    ''' <summary>
    ''' True when any child property of this property's object format has the Link type.
    ''' MakeProperty uses it to mark list fields that hold links.
    ''' </summary>
    Private Shared Function ContainsLinks(prpty As GPropertyBase) As Boolean
        For Each child In prpty.Format.GetChildObjectProperty
            If child.Format.Type Is GetType(zenleTro.WebElement.LinksManager.Link) Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' classe objet
    ''' </summary>
    ''' <param name="className"></param>
    ''' <returns></returns>
    Private Shared Function GetSubClass(className As String) As Type
        ' Cached types are returned directly, so each child class name is defined at most once per
        ' build.
        If SubClass.ContainsKey(className) Then Return SubClass.Item(className)

        ' Returns Nothing when the name is neither cached nor defined among
        ' CurrentGData.ChildObjects.
        If CurrentGData.ChildObjects.ContainsKey(className) Then
            '   create the subClass type
            Dim subClassBuilder = MakeSubClass(className)
            ' For a TypeBuilder, UnderlyingSystemType is the builder itself, so the cached value
            ' stays an uncreated type until Build calls CreateType.
            Dim subClassType = subClassBuilder.UnderlyingSystemType
            ' Registered before its properties are emitted, so a child property that names the
            ' same class finds it in the cache instead of defining it again.
            SubClass.Add(className, subClassType)
            MakeProperty(subClassBuilder, CurrentGData.ChildObjects.Item(className))
            Return subClassType
        End If

        Return Nothing
    End Function

    ''' <summary>
    ''' Cache of sub-class types keyed by child class name. PreBuild resets it for each build.
    ''' </summary>
    Friend Shared SubClass As Dictionary(Of String, Type)

    ''' <summary>
    ''' Defines a public serializable class named EGObj_ followed by the class name and derived from
    ''' GObject. Its single constructor takes a GElement and passes it to the base constructor. The
    ''' builder is queued in ChildObjectsBuilder and is not created here.
    ''' </summary>
    Private Shared Function MakeSubClass(className As String) As TypeBuilder
        Dim classBldr As TypeBuilder = CurrentModuleBldr.DefineType(
                name:="EGObj_" & className,
                attr:=TypeAttributes.Public Or
                       TypeAttributes.Serializable,
                parent:=GetType(GObject)
                )

        Dim tArg = New Type() {
                GetType(GElement)
            }
        Dim infoConstructorBase As ConstructorInfo =
                classBldr.BaseType.GetConstructor(tArg)

        ' Build the constructor.
        Dim gen = classBldr.DefineConstructor(MethodAttributes.Public,
            CallingConventions.Standard,
            tArg).GetILGenerator

        ' Argument 1 is the GElement parameter, passed unchanged to the base constructor.
        gen.Emit(OpCodes.Ldarg_0) ' -- Push the 'this' object.
        gen.Emit(OpCodes.Ldarg_1)
        gen.Emit(OpCodes.Call, infoConstructorBase) ' -- Call the base constructor.
        gen.Emit(OpCodes.Ret)
        ChildObjectsBuilder.Add(classBldr)
        Return classBldr
    End Function

    Private Shared Function ExtractShortAssemblyQualifiedName(assemblyQualifiedName As String) As String
        '  Version=0.0.0.1, Culture=neutral, PublicKeyToken=null
        Dim splitedStr() As String = Split(assemblyQualifiedName, ",")
        Dim result As String = String.Empty
        For Each item In splitedStr
            ' Only the test is trimmed, so kept parts retain their leading spaces, as in " Asm".
            If item.Trim.StartsWith("Version") Then Exit For
            result &= item & ","
        Next
        ' Removes the comma added after the last kept part. This needs at least one part before
        ' Version, or the length passed here becomes -1.
        result = result.Substring(0, result.Length - 1)
        Return result
    End Function

    ''' <summary>
    ''' Adds a read-only About property of type GElement whose getter returns the instance itself.
    ''' The property carries an editor attribute that opens the UIType.About editor, plus name and
    ''' description attributes built from fixed resource keys.
    ''' </summary>
    Private Shared Sub MakeAboutProperty(classBldr As TypeBuilder)

        Dim propertyBldr As PropertyBuilder = classBldr.DefineProperty(
            "About",
            PropertyAttributes.None,
            GetType(GElement),
            {GetType(GElement)}
            )

        Dim infoConstructor = GetType(EditorAttribute).GetConstructor(
                New Type() {GetType(Type), GetType(Type)})
        Dim builder As New CustomAttributeBuilder(infoConstructor, {GetType(UIType.About), GetType(Drawing.Design.UITypeEditor)})
        propertyBldr.SetCustomAttribute(builder)

        '  name attribute
        infoConstructor = GetType(NameAtt).GetConstructor(
            New Type() {GetType(String)})
        builder = New CustomAttributeBuilder(infoConstructor, {"_006N"})
        propertyBldr.SetCustomAttribute(builder)

        '  description attribute
        infoConstructor = GetType(DescrAtt).GetConstructor(
            New Type() {GetType(String)})
        builder = New CustomAttributeBuilder(infoConstructor, {"_006D"})
        propertyBldr.SetCustomAttribute(builder)

        ' '-----get method
        Dim getMethod As MethodBuilder = classBldr.DefineMethod(
            "get_value",
            GetSetAttr,
            GetType(GElement),
            Nothing)

        ' The getter loads argument 0, the instance, and returns it, so About yields the element
        ' object.
        Dim getIL As ILGenerator = getMethod.GetILGenerator
        getIL.Emit(OpCodes.Ldarg_0)
        getIL.Emit(OpCodes.Ret)

        propertyBldr.SetGetMethod(getMethod)

    End Sub

    ''' <summary>
    ''' For each generic property, emits a private backing field, a public property with a getter
    ''' and setter over that field, and custom attributes taken from the property's format and
    ''' UserInfo. Enumeration formats get a new enum type, and ListOfObject formats get a List of a
    ''' generated sub-class.
    ''' </summary>
    Private Shared Sub MakeProperty(classBldr As TypeBuilder, genericProperties As List(Of GPropertyBase))
        For Each genericProperty In genericProperties
            Dim propertyType As Type = genericProperty.Format.Type
            Dim subClassType As Type = Nothing
            ' Short form of the owning type's name. It is passed with each resource ID to the
            ' category, name and description attributes.
            Dim QualifiedName As String = ExtractShortAssemblyQualifiedName(classBldr.AssemblyQualifiedName)

            ' enumeration ? create a new type
            If genericProperty.Format.Name.Equals("Enumeration") AndAlso genericProperty.Format.Enumeration.Count > 0 Then
                Dim enumBldr = CurrentModuleBldr.DefineEnum(
                    "Enum_" & classBldr.Name & "_" & genericProperty.Name, TypeAttributes.Public, GetType(Integer))
                For Each enumeration In genericProperty.Format.Enumeration
                    enumBldr.DefineLiteral(enumeration.Value, CType(enumeration.Key, Integer))
                Next
                propertyType = enumBldr.CreateType
            End If

            ' initialise the field and property
            If genericProperty.Format.Name.Equals("ListOfObject") AndAlso genericProperty.Format.GetChildObjectProperty.Count > 0 Then
                subClassType = GetSubClass(genericProperty.Format.ChildObjectName)
                propertyType = GetType(Generic.List(Of )).MakeGenericType({subClassType})
            End If

            Dim fieldBldr = classBldr.DefineField(
                 CStr(genericProperty.PrivateFieldName),
                 propertyType,
                 FieldAttributes.Private)
            ' The ContainsLinks attribute goes on the field only for list-of-object properties
            ' whose child properties include a Link.
            If subClassType IsNot Nothing AndAlso ContainsLinks(genericProperty) Then
                Dim lkConstructor = GetType(zenleTro.WebElement.Common.Attributes.ContainsLinks).GetConstructor(System.Type.EmptyTypes)
                Dim builder As New CustomAttributeBuilder(lkConstructor, {})
                fieldBldr.SetCustomAttribute(builder)
            End If
            ' DefaultValueParams is passed as a single Object() argument to the MakeDefaultValue
            ' attribute constructor.
            If genericProperty.Format.MakeDefaultValue Then
                Dim Constructor = GetType(zenleTro.WebElement.Common.Attributes.MakeDefaultValue).GetConstructor({GetType(Object())})
                Dim builder As New CustomAttributeBuilder(Constructor, {genericProperty.Format.DefaultValueParams})
                fieldBldr.SetCustomAttribute(builder)
            End If


            Dim propertyBldr As PropertyBuilder = classBldr.DefineProperty(
            genericProperty.Name,
            PropertyAttributes.None,
            propertyType,
            {propertyType})

            ' category attribute
            If Not genericProperty.UserInfo.Category.IsEmpty Then
                Dim infoConstructor = GetType(CatAtt).GetConstructor(
                    {GetType(String), GetType(String)})
                Dim builder As New CustomAttributeBuilder(infoConstructor,
                                                          {QualifiedName, genericProperty.UserInfo.GetCategoryID})
                propertyBldr.SetCustomAttribute(builder)
            End If

            '  name attribute
            If Not genericProperty.UserInfo.Name.IsEmpty Then
                Dim infoConstructor = GetType(NameAtt).GetConstructor(
                    {GetType(String), GetType(String)})
                Dim builder As New CustomAttributeBuilder(infoConstructor,
                                                          {QualifiedName, genericProperty.UserInfo.GetNameID})
                propertyBldr.SetCustomAttribute(builder)
            End If

            '  description attribute
            If Not genericProperty.UserInfo.Description.IsEmpty Then
                Dim infoConstructor = GetType(DescrAtt).GetConstructor(
                    {GetType(String), GetType(String)})
                Dim builder As New CustomAttributeBuilder(infoConstructor,
                                                          {QualifiedName, genericProperty.UserInfo.GetDescriptionID})
                propertyBldr.SetCustomAttribute(builder)
            End If

            '  converter
            If genericProperty.Format.Converter IsNot Nothing Then
                Dim infoConstructor = GetType(TypeConverterAttribute).GetConstructor(
                    {GetType(Type)})
                Dim builder As New CustomAttributeBuilder(infoConstructor,
                                                          {genericProperty.Format.Converter})
                propertyBldr.SetCustomAttribute(builder)
            End If

            '  editor
            If genericProperty.Format.Editor IsNot Nothing Then
                Dim infoConstructor = GetType(EditorAttribute).GetConstructor(
                    {GetType(Type), GetType(Type)})
                Dim builder As New CustomAttributeBuilder(infoConstructor,
                                                          {genericProperty.Format.Editor, GetType(Drawing.Design.UITypeEditor)})
                propertyBldr.SetCustomAttribute(builder)
            End If

            '  ConfigBiblio
            If genericProperty.Format.ConfigBiblio IsNot Nothing Then
                ' The five ConfigBiblio flags are read by index 0 to 4 and passed in that order to
                ' the attribute constructor.
                Dim infoConstructor = GetType(zenleTro.WebElement.Common.Attributes.ConfigBiblio).GetConstructor(
                    {GetType(Boolean), GetType(Boolean), GetType(Boolean), GetType(Boolean), GetType(Boolean)})
                Dim builder As New CustomAttributeBuilder(infoConstructor,
                                                          {
                                                          genericProperty.Format.ConfigBiblio(0),
                                                          genericProperty.Format.ConfigBiblio(1),
                                                          genericProperty.Format.ConfigBiblio(2),
                                                          genericProperty.Format.ConfigBiblio(3),
                                                          genericProperty.Format.ConfigBiblio(4)
                                                          })
                propertyBldr.SetCustomAttribute(builder)
            End If

            '  browsable
            If Not genericProperty.Visible Then
                Dim infoConstructor = GetType(BrowsableAttribute).GetConstructor(
                    {GetType(Boolean)})
                Dim builder As New CustomAttributeBuilder(infoConstructor, {False})
                propertyBldr.SetCustomAttribute(builder)
            End If

            ' propriete liste d'objet
            If genericProperty.Format.Type Is GetType(List(Of Object)) Then
                Dim lkConstructor = GetType(zenleTro.WebElement.Common.Attributes.EditListOf.IsListOfObject).GetConstructor(System.Type.EmptyTypes)
                Dim builder As New CustomAttributeBuilder(lkConstructor, {})
                propertyBldr.SetCustomAttribute(builder)
            End If
            If ContainsListOfObject(genericProperty) Then
                Dim lkConstructor = GetType(zenleTro.WebElement.Common.Attributes.EditListOf.ContainsListOfObject).GetConstructor(System.Type.EmptyTypes)
                Dim builder As New CustomAttributeBuilder(lkConstructor, {})
                propertyBldr.SetCustomAttribute(builder)
            End If


            ' Select Case True applies the first branch whose type test matches, so GProperty and
            ' GPropertyObject each get their own attributes.
            Select Case True
                Case TypeOf genericProperty Is GProperty
                    ' The page update attribute is added only when the mode differs from None.
                    If CType(genericProperty, GProperty).PageUpdateMode <> zenleTro.WebElement.Common.Attributes.PageUpdateMode.EnuUpdateMode.None Then
                        '  attribut de mode de rechargement de page
                        Dim lkConstructor = GetType(zenleTro.WebElement.Common.Attributes.PageUpdateMode).GetConstructor(
                            {GetType(zenleTro.WebElement.Common.Attributes.PageUpdateMode.EnuUpdateMode)})
                        Dim builder As New CustomAttributeBuilder(lkConstructor,
                                                                  {CType(genericProperty, GProperty).PageUpdateMode})
                        propertyBldr.SetCustomAttribute(builder)
                    End If

                    ' The export attribute is added only when the variable type differs from None.
                    If CType(genericProperty, GProperty).ExportValue <> zenleTro.WebElement.Common.Attributes.ExportVar.EnuVarType.None Then
                        '  attribut ExportVar
                        Dim lkConstructor = GetType(zenleTro.WebElement.Common.Attributes.ExportVar).GetConstructor(
                            {GetType(zenleTro.WebElement.Common.Attributes.ExportVar.EnuVarType)})
                        Dim builder As New CustomAttributeBuilder(lkConstructor,
                                                                  {CType(genericProperty, GProperty).ExportValue})
                        propertyBldr.SetCustomAttribute(builder)
                    End If

                Case TypeOf genericProperty Is GPropertyObject
                    ' ShowColumn carries the repository type together with its width and height.
                    If CType(genericProperty, GPropertyObject).ShowColumn Then
                        '  attribut ShowColumn
                        Dim lkConstructor = GetType(zenleTro.WebElement.Common.Attributes.EditListOf.ShowColumn).GetConstructor(
                            {GetType(zenleTro.WebElement.Common.Attributes.EditListOf.ShowColumn.EnuRepositoryType), GetType(Integer), GetType(Integer)})
                        Dim builder As New CustomAttributeBuilder(lkConstructor,
                                                                  {
                                                                  CType(genericProperty, GPropertyObject).Repository,
                                                                  CType(genericProperty, GPropertyObject).RepositoryWidth,
                                                                  CType(genericProperty, GPropertyObject).RepositoryHeight
                                                                  })
                        propertyBldr.SetCustomAttribute(builder)
                    End If
            End Select

            ' '-----get method
            Dim getMethod As MethodBuilder = classBldr.DefineMethod(
                "get_value",
                GetSetAttr,
                propertyType,
                Nothing)

            ' The getter loads the backing field of the instance and returns it.
            Dim getIL As ILGenerator = getMethod.GetILGenerator
            getIL.Emit(OpCodes.Ldarg_0)
            getIL.Emit(OpCodes.Ldfld, fieldBldr)
            getIL.Emit(OpCodes.Ret)

            '-----set method
            Dim setMethod As MethodBuilder = classBldr.DefineMethod(
                                             "set_value",
                GetSetAttr,
                Nothing,
                New Type() {propertyType})

            ' The setter stores argument 1 into the backing field of the instance.
            Dim setIL As ILGenerator = setMethod.GetILGenerator
            setIL.Emit(OpCodes.Ldarg_0)
            setIL.Emit(OpCodes.Ldarg_1)
            setIL.Emit(OpCodes.Stfld, fieldBldr)
            setIL.Emit(OpCodes.Ret)

            '-----
            propertyBldr.SetGetMethod(getMethod)
            propertyBldr.SetSetMethod(setMethod)
        Next

    End Sub

    ''' <summary>
    ''' True when any child property of this property's object format is a List(Of Object).
    ''' MakeProperty then adds the ContainsListOfObject attribute.
    ''' </summary>
    Private Shared Function ContainsListOfObject(prpty As GPropertyBase) As Boolean
        For Each child In prpty.Format.GetChildObjectProperty
            If child.Format.Type Is GetType(List(Of Object)) Then Return True
        Next
        Return False
    End Function

#Region "resources"

    ''' <summary>
    ''' Writes the Data resource file with three entries: the serialized GData as bytes, its unique
    ''' name and the default styles model data.
    ''' </summary>
    Public Shared Sub CreateDataResourceFile(filename As String, gData As GData)
        '--------------------
        ' data ResX File
        '--------------------
        Using resourceWriter As New ResourceWriter(filename)
            resourceWriter.AddResource("GDataObject", Serialization.SerializeToByteArray(gData, True))
            resourceWriter.AddResource("UniqueName", gData.UniqueName)
            resourceWriter.AddResource("DefaultStylesModel", gData.Info.DefaultStylesModel.Data)
        End Using
    End Sub

    ''' <summary>
    ''' Assigns each property the next ResourceIndex as its UserInfo ID. It then writes the
    ''' category, name and description texts that exist for the given culture, where Nothing means
    ''' neutral. The counter is shared, so IDs continue across calls within one pass.
    ''' </summary>
    Public Shared Sub CreateDataResourcePropertyUserInfo(ByVal resourceWriter As ResourceWriter,
                                                         ByVal culture As String,
                                                         ByVal genericProperty As List(Of GPropertyBase))

        '--------------------
        '  property UserInfo
        '--------------------
        For Each prpty In genericProperty
            ' The counter is incremented before use, so the first property of a pass gets ID 1.
            ResourceIndex += 1
            prpty.UserInfo.ID = CStr(ResourceIndex)
            ' Entries without text for this culture are skipped, so the FR file can hold fewer
            ' keys than the neutral one.
            If prpty.UserInfo.Category.ValueExist(culture) Then resourceWriter.AddResource(prpty.UserInfo.GetCategoryID, prpty.UserInfo.Category.GetValue(culture))
            If prpty.UserInfo.Name.ValueExist(culture) Then resourceWriter.AddResource(prpty.UserInfo.GetNameID, prpty.UserInfo.Name.GetValue(culture))
            If prpty.UserInfo.Description.ValueExist(culture) Then resourceWriter.AddResource(prpty.UserInfo.GetDescriptionID, prpty.UserInfo.Description.GetValue(culture))
        Next

    End Sub

#End Region


End Class
