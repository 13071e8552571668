''' <summary>
''' Lists the keys that MessageManager.GetMessage turns into user-facing text, and each value equals
''' the number in its name. The members are grouped by their leading digits, which match a topic in
''' the summaries: authentication errors, unit communication, saving and restoring settings, run
''' confirmations and states, reading settings, projects, file input and output, and
''' application-wide prompts such as exit, disconnect and timeouts.
''' </summary>
Public Enum MessageID
    ''' <summary>ローカル運転時の認証エラーが発生しました。</summary>
    M001 = 1
    ''' <summary>リモート運転時の認証エラーが発生しました。</summary>
    M002 = 2
    ''' <summary>ソフトキー認証エラーが発生しました。</summary>
    M003 = 3

    ''' <summary>PCとユニット間の通信が確立できないため終了します</summary>
    M101 = 101
    ''' <summary>現在の設定値が設備の値と異なるため、設備へ書き込みますか？</summary>
    M102 = 102
    ''' <summary>接続約束の手順にそぐわない送信要求 (PC側発生) </summary>
    M103 = 103

    ''' <summary>機器設定情報保存中にエラーが発生しました</summary>
    M201 = 201
    ''' <summary>機器設定情報復元中にエラーが発生しました</summary>
    M202 = 202
    ''' <summary>XXXXX作成中にエラーが発生しました。</summary>
    M203 = 203

    ''' <summary>XXXX中にエラーが発生しました。</summary>
    M301 = 301
    ''' <summary>〜運転を開始してよろしいですか？</summary>
    M302 = 302
    ''' <summary>〜運転中です</summary>
    M303 = 303
    ''' <summary>〜運転を終了してよろしいですか？</summary>
    M304 = 304
    ''' <summary>〜運転が完了しました</summary>
    M305 = 305
    ''' <summary>〜運転が開始できません。</summary>
    M306 = 306
    ''' <summary>〜を停止してよろしいですか？</summary>
    M307 = 307

    ''' <summary>機器設定読込中にエラーが発生しました.</summary>
    M401 = 401
    ''' <summary>機器設定読込完了</summary>
    M402 = 402
    M403 = 403
    M404 = 404

    ''' <summary>プロジェクトの読込に失敗しました.</summary>
    M601 = 601
    ''' <summary>現在開いているプロジェクトを閉じてよろしいですか？</summary>
    M602 = 602

    ''' <summary>ファイルの読込中にエラーが発生しました.</summary>
    M801 = 801
    ''' <summary>ファイルの書込中にエラーが発生しました.</summary>
    M802 = 802
    ''' <summary>上書きしてよろしいですか？</summary>
    M803 = 803
    ''' <summary>出力開始</summary>
    M804 = 804

    M901 = 901
    M902 = 902
    M903 = 903
    M904 = 904
    M905 = 905
    M906 = 906
    M907 = 907

    M1001 = 1001
    M1002 = 1002
    M1003 = 1003
    M1004 = 1004
    M1005 = 1005
    M1006 = 1006
    M1007 = 1007
    M1008 = 1008
    M1009 = 1009
    M1010 = 1010

    M1601 = 1601
    M1602 = 1602
    M1603 = 1603
    M1604 = 1604
    M1605 = 1605
    M1606 = 1606

    ''' <summary>DynaDoctor を終了します。よろしいですか？</summary>
    M9001 = 9001
    ''' <summary>現在の画面の通信を中断して接続を解除してよろしいですか。</summary>
    M9002 = 9002
    ''' <summary>Are you sure you want to exit DynaDoctor?</summary>
    M9003 = 9003
    ''' <summary>現在接続されているユニットの情報取得処理をキャンセルしますか？</summary>
    M9004 = 9004
    ''' <summary>すべてのデータが書き込まれます。よろしいですか?</summary>
    M9005 = 9005
    ''' <summary>現在最新のバージョンです</summary>
    M9006 = 9006
    ''' <summary>アンロード設定を行いますがよろしいですか？</summary>
    M9007 = 9007
    ''' <summary>アンロード設定が実行されました。</summary>
    M9008 = 9008
    ''' <summary>データ読み込み中にエラーが発生しました</summary>
    M9009 = 9009
    ''' <summary>測定器サポート情報を読み込めませんでした</summary>
    M9010 = 9010
    ''' <summary>タイムアウトが発生しました。接続対象のユニットとの通信失敗が失敗しました。(ユニット側発生)</summary>
    M9011 = 9011
    ''' <summary>
    ''' M9012 and M9013 supply the top and bottom texts of UserRegistrationDialog. If the M9013 text
    ''' is empty, the bottom box is hidden and the dialog shrinks so that it ends at the button
    ''' panel.
    ''' </summary>
    M9012 = 9012
    M9013 = 9013
    M9014 = 9014

End Enum
