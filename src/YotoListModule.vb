''' <summary>
''' Holds two lookup tables that map three-digit string codes to a two-element string array. Element
''' 0 is a Japanese category name, and element 1 is a number written with three decimals, ranging
''' from 0.001 to 1.000. Both tables list the same 49 codes (101 through 147, then 198 and 199) with
''' identical contents. As Public members of a Module, they can be read anywhere in the project
''' without qualification. Nothing here parses the numbers or checks codes, so callers do both, and
''' an edit to one table does not reach the other.
''' </summary>
Module YotoListModule
    ''' <summary>
    ''' Lookup goes by string key, so an integer code must first become its plain digits. For
    ''' example, 104 becomes "104", which returns {"金属洗浄用溶剤", "0.800"}, while a key with spaces or
    ''' leading zeros misses. The indexer throws KeyNotFoundException on an unknown code, whereas
    ''' TryGetValue returns False. Element 1 still needs parsing: Double.Parse("0.800",
    ''' CultureInfo.InvariantCulture) yields 0.8, but a current culture that uses a comma separator
    ''' reads it differently. ReadOnly only stops the field from being reassigned, so entries can
    ''' still be added or removed at run time.
    ''' </summary>
    Public ReadOnly GenYotoDic As New Dictionary(Of String, String()) From
        {
            {"101", New String() {"中間物", "0.004"}},
            {"102", New String() {"塗料用・ワニス用・コーティング剤用・印刷インキ用・複写用・殺生物剤用溶剤", "0.900"}},
            {"103", New String() {"接着剤用・粘着剤用・シーリング材用溶剤", "0.900"}},
            {"104", New String() {"金属洗浄用溶剤", "0.800"}},
            {"105", New String() {"クリーニング洗浄用溶剤", "0.800"}},
            {"106", New String() {"その他の洗浄用溶剤", "0.800"}},
            {"107", New String() {"工業用溶剤", "0.400"}},
            {"108", New String() {"エアゾール用溶剤", "1.000"}},
            {"109", New String() {"その他の溶剤", "1.000"}},
            {"110", New String() {"化学プロセス調節剤", "0.020"}},
            {"111", New String() {"着色剤（染料、顔料、色素、色材）", "0.010"}},
            {"112", New String() {"水系洗浄剤1", "0.070"}},
            {"113", New String() {"水系洗浄剤2", "1.000"}},
            {"114", New String() {"ワックス（床用、自動車用、皮革用等）", "1.000"}},
            {"115", New String() {"塗料、コーティング剤", "0.010"}},
            {"116", New String() {"印刷インキ、複写用薬剤（トナー等）", "0.100"}},
            {"117", New String() {"船底塗料用防汚剤、漁網用防汚剤", "0.900"}},
            {"118", New String() {"殺生物剤1", "0.040"}},
            {"119", New String() {"殺生物剤2", "0.200"}},
            {"120", New String() {"殺生物剤3", "0.400"}},
            {"121", New String() {"火薬類", "0.020"}},
            {"122", New String() {"芳香剤、消臭剤", "1.000"}},
            {"123", New String() {"接着剤、粘着剤、シーリング材", "0.020"}},
            {"124", New String() {"フォトレジスト材料、写真材料、印刷版材料", "0.050"}},
            {"125", New String() {"合成繊維、繊維処理剤", "0.200"}},
            {"126", New String() {"紙・パルプ薬品", "0.100"}},
            {"127", New String() {"プラスチック、プラスチック添加剤、プラスチック加工助剤", "0.030"}},
            {"128", New String() {"合成ゴム、ゴム用添加剤、ゴム用加工助剤", "0.060"}},
            {"129", New String() {"皮革処理剤", "0.020"}},
            {"130", New String() {"ガラス、ほうろう、セメント", "0.030"}},
            {"131", New String() {"陶磁器、耐火物、ファインセラミックス", "0.100"}},
            {"132", New String() {"研削砥石、研磨剤、摩擦材、固体潤滑剤", "0.100"}},
            {"133", New String() {"金属製造加工用資材", "0.100"}},
            {"134", New String() {"表面処理剤", "0.100"}},
            {"135", New String() {"溶接材料、ろう接材料、溶断用材料", "0.030"}},
            {"136", New String() {"作動油、絶縁油、プロセス油、潤滑油剤（エンジン油、軸受油、圧縮機油、グリース等）", "0.020"}},
            {"137", New String() {"金属加工油（切削油、圧延油、プレス油、熱処理油等）、防錆油", "0.030"}},
            {"138", New String() {"電気・電子材料", "0.010"}},
            {"139", New String() {"電池材料（一次電池、二次電池）", "0.030"}},
            {"140", New String() {"水処理剤", "0.050"}},
            {"141", New String() {"乾燥剤、吸着剤", "0.090"}},
            {"142", New String() {"熱媒体", "0.080"}},
            {"143", New String() {"不凍液", "0.080"}},
            {"144", New String() {"建設資材添加物（コンクリート混和剤、木材補強含浸剤等）", "0.300"}},
            {"145", New String() {"散布剤、埋立処分前処理薬剤（融雪剤、土壌改良剤、消火剤等）", "1.000"}},
            {"146", New String() {"分離・精製プロセス剤", "0.100"}},
            {"147", New String() {"燃料、燃料添加剤", "0.004"}},
            {"198", New String() {"その他の原料、その他の添加剤", "1.000"}},
            {"199", New String() {"輸出用", "0.001"}}
        }

    ''' <summary>
    ''' Built by the same kind of collection initializer, which calls Add once per entry when the
    ''' module is first initialized. Repeating a key such as "101" would make Add throw, so the
    ''' module's initialization would fail on the first access to any of its members. Each value
    ''' array is its own instance, separate from the arrays in GenYotoDic, so changing an element
    ''' here leaves the matching entry in the other table unchanged.
    ''' </summary>
    Public ReadOnly ZenYotoDic As New Dictionary(Of String, String()) From
        {
            {"101", New String() {"中間物", "0.004"}},
            {"102", New String() {"塗料用・ワニス用・コーティング剤用・印刷インキ用・複写用・殺生物剤用溶剤", "0.900"}},
            {"103", New String() {"接着剤用・粘着剤用・シーリング材用溶剤", "0.900"}},
            {"104", New String() {"金属洗浄用溶剤", "0.800"}},
            {"105", New String() {"クリーニング洗浄用溶剤", "0.800"}},
            {"106", New String() {"その他の洗浄用溶剤", "0.800"}},
            {"107", New String() {"工業用溶剤", "0.400"}},
            {"108", New String() {"エアゾール用溶剤", "1.000"}},
            {"109", New String() {"その他の溶剤", "1.000"}},
            {"110", New String() {"化学プロセス調節剤", "0.020"}},
            {"111", New String() {"着色剤（染料、顔料、色素、色材）", "0.010"}},
            {"112", New String() {"水系洗浄剤1", "0.070"}},
            {"113", New String() {"水系洗浄剤2", "1.000"}},
            {"114", New String() {"ワックス（床用、自動車用、皮革用等）", "1.000"}},
            {"115", New String() {"塗料、コーティング剤", "0.010"}},
            {"116", New String() {"印刷インキ、複写用薬剤（トナー等）", "0.100"}},
            {"117", New String() {"船底塗料用防汚剤、漁網用防汚剤", "0.900"}},
            {"118", New String() {"殺生物剤1", "0.040"}},
            {"119", New String() {"殺生物剤2", "0.200"}},
            {"120", New String() {"殺生物剤3", "0.400"}},
            {"121", New String() {"火薬類", "0.020"}},
            {"122", New String() {"芳香剤、消臭剤", "1.000"}},
            {"123", New String() {"接着剤、粘着剤、シーリング材", "0.020"}},
            {"124", New String() {"フォトレジスト材料、写真材料、印刷版材料", "0.050"}},
            {"125", New String() {"合成繊維、繊維処理剤", "0.200"}},
            {"126", New String() {"紙・パルプ薬品", "0.100"}},
            {"127", New String() {"プラスチック、プラスチック添加剤、プラスチック加工助剤", "0.030"}},
            {"128", New String() {"合成ゴム、ゴム用添加剤、ゴム用加工助剤", "0.060"}},
            {"129", New String() {"皮革処理剤", "0.020"}},
            {"130", New String() {"ガラス、ほうろう、セメント", "0.030"}},
            {"131", New String() {"陶磁器、耐火物、ファインセラミックス", "0.100"}},
            {"132", New String() {"研削砥石、研磨剤、摩擦材、固体潤滑剤", "0.100"}},
            {"133", New String() {"金属製造加工用資材", "0.100"}},
            {"134", New String() {"表面処理剤", "0.100"}},
            {"135", New String() {"溶接材料、ろう接材料、溶断用材料", "0.030"}},
            {"136", New String() {"作動油、絶縁油、プロセス油、潤滑油剤（エンジン油、軸受油、圧縮機油、グリース等）", "0.020"}},
            {"137", New String() {"金属加工油（切削油、圧延油、プレス油、熱処理油等）、防錆油", "0.030"}},
            {"138", New String() {"電気・電子材料", "0.010"}},
            {"139", New String() {"電池材料（一次電池、二次電池）", "0.030"}},
            {"140", New String() {"水処理剤", "0.050"}},
            {"141", New String() {"乾燥剤、吸着剤", "0.090"}},
            {"142", New String() {"熱媒体", "0.080"}},
            {"143", New String() {"不凍液", "0.080"}},
            {"144", New String() {"建設資材添加物（コンクリート混和剤、木材補強含浸剤等）", "0.300"}},
            {"145", New String() {"散布剤、埋立処分前処理薬剤（融雪剤、土壌改良剤、消火剤等）", "1.000"}},
            {"146", New String() {"分離・精製プロセス剤", "0.100"}},
            {"147", New String() {"燃料、燃料添加剤", "0.004"}},
            {"198", New String() {"その他の原料、その他の添加剤", "1.000"}},
            {"199", New String() {"輸出用", "0.001"}}
        }

End Module
