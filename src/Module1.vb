''' <summary>
''' State shared by all forms.
''' </summary>
Module Module1
    '変数
    Public InstanceName As String                         'ドライブ名称
    Public CloseFlag As Integer                           '終了フラグ
    ''' <summary>
    ''' 1-based index into MultiScreenData of the screen used for placement.
    ''' </summary>
    Public DeskNum As Integer
    Public MultiScreenNum As Integer                                                'マルチスクリーン数
    ''' <summary>
    ''' Slot 0 stays unused. There is room for four screens; the screen loops grow it when more are attached.
    ''' </summary>
    Public MultiScreenData(4) As MultiScreenStruct                                  'スクリーン個々の情報
    Public Structure MultiScreenStruct
        Public X As Integer                                                             'スクリーン左上座標
        Public Y As Integer
        Public Top As Integer                                                           'スクリーン境界座標
        Public Left As Integer
        Public Right As Integer
        Public Bottom As Integer
        Public Width As Integer                                                         'スクリーン大きさ
        Public Height As Integer
    End Structure
End Module
