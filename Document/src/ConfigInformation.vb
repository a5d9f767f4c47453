Imports System.ComponentModel

''' <summary>
''' 字典集合, 不能用于报表查看器，仅用于参数配置
''' </summary>
''' <typeparam name="TConfigInformation"></typeparam>
''' <remarks></remarks>
Public MustInherit Class ConfigInformationCollectionBase(Of TConfigInformation As IConfigInformation)
    Inherits DictionaryBase

    ''' <summary>
    ''' Path of the binary file that holds the collection; both constructors set it before calling
    ''' Load, and Save and Load always use it.
    ''' </summary>
    Private gFileName As String

    ''' <summary>
    ''' 初始化
    ''' </summary>
    ''' <remarks></remarks>
    Public MustOverride Sub Initialize()

    ''' <summary>
    ''' 添加成员
    ''' </summary>
    ''' <param name="item"></param>
    ''' <remarks></remarks>
    Public Sub Add(ByVal item As TConfigInformation)
        ' The item's Name is the key, and a duplicate name is silently ignored, so the first entry
        ' wins; callers replace an entry by calling Remove and then Add.
        If Dictionary.Contains(item.Name) = False Then
            Dictionary.Add(item.Name, item)
        End If
    End Sub

    ''' <summary>
    ''' 移除成员
    ''' </summary>
    ''' <param name="Name"></param>
    ''' <remarks></remarks>
    Public Sub Remove(ByVal Name As String)
        ' A missing name is a no-op, so Remove can be called without checking first.
        If Dictionary.Contains(Name) Then
            Dictionary.Remove(Name)
        End If
    End Sub

    ''' <summary>
    ''' 集合所有名称
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Names() As String()
        Get
            ' When Count is 0 the bound is -1, which in Visual Basic gives an empty array rather
            ' than an error.
            Dim Arr(Count - 1) As String
            Dictionary.Keys.CopyTo(Arr, 0)
            Return Arr
        End Get
    End Property

    ''' <summary>
    ''' 寻找成员
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Default Public ReadOnly Property Item(ByVal Name As String) As TConfigInformation
        Get
            ' A name that is not present returns Nothing from the hashtable, so this yields
            ' Nothing for reference types; LoadReport relies on this.
            Return CType(Dictionary(Name), TConfigInformation)
        End Get
    End Property

    ''' <summary>
    ''' 保存到bin文件
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Save()
        ' An empty collection is saved as an empty array, so the file still exists on the next
        ' Load.
        Dim Arr(Count - 1) As TConfigInformation
        Me.InnerHashtable.Values.CopyTo(Arr, 0)
        Serialize.Save(gFileName, Serialize.FormatType.Binary, Arr)
    End Sub

    ''' <summary>
    ''' 加载bin文件
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Load()
        ' On first run Initialize seeds the entries and Save creates the file; this happens inside
        ' the base constructor, before a derived class's field initializers and constructor body
        ' run.
        If IO.File.Exists(gFileName) = False Then
            Initialize()
            Save()
        Else
            Dim Arr As TConfigInformation()
            ' The file is read back as an array of the item type and replayed through Add, so
            ' duplicate names in the file keep only the first.
            Arr = CType(Serialize.Load(gFileName, Serialize.FormatType.Binary, GetType(TConfigInformation())), TConfigInformation())

            Dim obj As TConfigInformation
            For Each obj In Arr
                Add(obj)
            Next
        End If
    End Sub

    ''' <summary>
    ''' 创建 ConfigInformationCollectionBase 类的新实例
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' For example, with DocumentInformation the file is DocumentInformation.bin in the
        ' application base directory.
        gFileName = AppDomain.CurrentDomain.BaseDirectory & "{0}.bin"
        gFileName = String.Format(gFileName, GetType(TConfigInformation).Name)
        Load()
    End Sub

    ''' <summary>
    ''' Uses the given path exactly as passed.
    ''' </summary>
    Public Sub New(ByVal file As String)
        gFileName = file
        Load()
    End Sub

End Class

''' <summary>
''' Stores DocumentInformation entries; its Initialize adds nothing, so a new file starts empty.
''' </summary>
Public Class ConfigInformationCollection
    Inherits ConfigInformationCollectionBase(Of DocumentInformation)

    Public Overrides Sub Initialize()

    End Sub

End Class
