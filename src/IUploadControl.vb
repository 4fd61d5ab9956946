Imports pelnodexCalculateStructure.Consult

''' <summary>
''' Tick drives timed exports; UploadButtonClick drives manual ones.
''' </summary>
Public Interface IUploadControl
    Event Tick()
    Event UploadButtonClick()

    Property ExportDate As Date ' update_tracking.ut_datetime에 있는 내보낸 날짜
    Property LastUpdate As Date ' 마지막으로 실행하고 막 업데이트 시작한 시점

    Sub Start()


End Interface
