''' <summary>
''' 本库和调用方共用的枚举。
''' </summary>
Public Class Enums

    ''' <summary>
    ''' 文件类型。tpWord 到 tpPpt 是 Office 文档，须连续；文件类_ 名称是预览分类用的别名。
    ''' </summary>
    Public Enum FileType
        tpUnknow = 0
        tpTex = 1
        tpHtm = 2
        tpWord = 3
        tpExcel = 4
        tpPpt = 5
        文件类_图形文件 = 6
        文件类_office文档 = tpWord
        文件类_web或office = tpHtm
    End Enum

    ''' <summary>
    ''' 数据库类型(名称用作模板文件夹名 model_名称)。
    ''' </summary>
    Public Enum SjkTYpe
        Access = 0
        SqlServer = 1
        SQLite = 2
    End Enum

    Public Enum InsideVersion
        非内部版本 = 0
        tpProgress = 1
        tpBuiltIn = 2
    End Enum

    ''' <summary>
    ''' 信息库用途。
    ''' </summary>
    Public Enum XxkPurpose
        一般资料 = 0
        学习资料 = 1
        题库 = 2
    End Enum

    ''' <summary>
    ''' 文件等级，由低到高。
    ''' </summary>
    Public Enum Wjdj
        公开 = 0
        内部 = 1
        秘密 = 2
        机密 = 3
        绝密 = 4
    End Enum

    Public Enum OwnType
        tpImaeg = 12
    End Enum

    Public Enum DatumOperDetail
        tpDElte = 0
        删除到回收站_移动到回收站 = 1
    End Enum

End Class

''' <summary>
''' 字段取值方式。
''' </summary>
Public Enum enuAutoValueSx
    手工输入 = 0
    自动计算 = 1
End Enum
