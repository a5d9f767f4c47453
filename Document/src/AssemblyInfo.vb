Imports System.Reflection


<Assembly: AssemblyVersion("1.0.0.0")> 

' Microsoft(R) Visual Studio .NET Remoting Wizard 的 AssemblyDelaySign
' 是 True 或是 False。如果是 True，Assembly 不會指向完
' 整的名稱，並且必須在執行階段辦理完畢
' 程式集的簽章。這是藉由使用
' AssemblyKeyFile/Name.key 屬性及
' /delaysign 編譯器切換加以完成。
<Assembly: AssemblyDelaySign(False)> 

' Microsoft(R) Visual Studio .NET Remoting Wizard 的 AssemblyKeyFile/Name
' 是 AssemblyKeyName.key 中的 Filename/Keyname 屬性
' 密碼編譯金鑰，可提供 Microsoft(R) Visual Studio .NET Remoting Wizard 先
' 呼叫 System.Reflection.Assembly.Load() 辦理完成
' 此程式集的簽章。如果關鍵檔案為不完整
' (部分符碼，沒有私密符碼)，同時在 AssemblyDelaySign
' 屬性為 True，則不發生任何動作。否則，會在編譯時間
' 產生例外狀況。
<Assembly: AssemblyKeyName("")> 
