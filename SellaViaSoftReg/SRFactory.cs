using System;
using System.IO;
using System.Reflection;
#region << 3.0.6 版更新備註 >>
/* ***************************************************
 * 1.HDSoftReg DLL Summary
 * 本DLL不附帶源碼, 主要原因是涉及到演算法，因此介面 (IHDSoftReg) 只提供下列屬性或方法。
 * 1.1 屬性 
 *  > ProgramID                 : [全域共用參數] 金鑰時用來辨認程式識別碼
 *  > GeneralKey                : [全域共用參數] 使用者相關資訊的金鑰參數(必須要有一個大於4碼的先天字串碼)
 *  > Answerkey                 : [可讀寫屬性] 買家收到的回應碼
 *  > Requestkey                : 買家用程式產生的申請碼,賣家需用此參數求出買家的回應碼 (即是Answerkey)
 *  > RemainingTerm             : 剩餘可用天期
 *  > ExpirationDate            : 到期日期
 *  > IsOk                      : 合法序號且是否在有效期限內？
 *  > IsKeysOk                  : 合法序號？
 *  > IsDateOk                  : 在有效期限內
 *  > IsDemoVersion             : 試用版
 *  // 3rd Party for 渡假村服務系統
 *  > ProgramName3rdParty       : 服務站程式名稱
 *  > ExitCode                  : DLL 3rd Party 傳回確認狀態 (0:Commit, -1 Rollback)
 * 1.2 方法
 *  > Save                      : 將目前的配置值儲存到預定目錄, 若為母碟產生器則此方法無動作
 *  > Save(filename)            : 另存檔名
 *  > Check                     : 檢測當前的合法序號(使用 Answerkey 屬性所存的數值)及授權期限是否有效
 *  > Check(answerKey)          : 使用傳入的合法序號參數檢查
 *  > CheckFromSettings         : 依照 Requestkey 的配置變數檢查是否合法
 *  > GetAnswerKeyForeign       : 由別的電腦產生的 Requestkey 值所求得的 Answerkey 值
 *  // 3rd Party for 渡假村服務系統
 *  > CheckFromSettings(int waitingPeriod, string ProgramName3rdParty)    
 *  // 驗證週期（單位秒）及服務站名稱
 * 2. 產生合法授權碼的時機
 * 通常使用程序如下(傳回的合法碼，需有業務員相關程序提供給真正客戶)
 * 2.1 客戶A端
 *     A客戶持合法碼到本公司網站查詢，並親自確認且完成申請後，傳給客戶端即可。 or
 *     A客戶A端 取出 Reuqestkey 屬性值 及 客戶相關屬性(如公司，扣打數..etc)一併傳給B端。
 * 2.2 業務員B端
 *     B端用以上enginer求出許可碼，在A端輸入此授權碼以核發特定客戶端的授權成功。
 *     @在單機版或不需讓客戶端輸入申請碼的場合，可以透過此種模式來授權，此時兩端亦共用GeneralKey參數
 * ******************************************************/
#endregion

namespace SellaVia.SoftReg
{
	/// <summary>
	/// 檢查檔案是否驗證的工具類別
	/// </summary>
	public class SRFactory
	{
		/// <summary>
		/// A null load result is not cached, so every call retries the file lookup until the
		/// component is found.
		/// </summary>
		static IHDSoftReg _SoftReg = null;
		/// <summary>
		/// This is a separate instance from _SoftReg, so settings and check state are not shared
		/// between the two.
		/// </summary>
		static IHDSoftReg3rdParty _SoftReg3rdParty = null;
		/// <summary>
		/// 傳回授權檢驗元件
		/// </summary>
		public static IHDSoftReg SoftReg()
		{
			// No keys are set here, so the instance keeps whatever values an earlier overload
			// assigned.
			if (_SoftReg == null) 
				_SoftReg = LoadSoftReg();
			return _SoftReg;
		}

		public static IHDSoftReg SoftReg(string programID, string generalKey)
		{
			// The cached instance is shared, so each call overwrites ProgramID and GeneralKey for
			// every earlier caller.
			if (_SoftReg == null) _SoftReg = LoadSoftReg();
			if (_SoftReg != null)
			{
				_SoftReg.ProgramID  = programID;
				_SoftReg.GeneralKey = generalKey;
			}
			return _SoftReg;
		}
		/// <summary>
		/// 本工廠產生器也同時去產生第3方驗證元件(Function.dll 內定義的)
		/// </summary>
		public static IHDSoftReg3rdParty SoftReg(string programID, string generalKey,string programName3rdParty)
		{
			if (_SoftReg3rdParty == null) _SoftReg3rdParty  = LoadSoftReg3rdParty();
			if (_SoftReg3rdParty != null)
			{
				_SoftReg3rdParty.ProgramID = programID;
				_SoftReg3rdParty.GeneralKey = generalKey;
				_SoftReg3rdParty.ProgramName3rdParty = programName3rdParty;
			}
			return _SoftReg3rdParty;
		}

		//-----------------------------------------------------------------
		static IHDSoftReg3rdParty LoadSoftReg3rdParty()
		{
			// CodeBase is a file URI, and LocalPath turns it back into a Windows path.
			Uri uriRun = new Uri(typeof(SRFactory).Assembly.CodeBase);
			// The component is looked for beside this assembly:
			// "C:\App\SellaVia.SoftReg.DLL" gives "C:\App\SellaVia.SoftReg.Function.dll".
			string FILE_NAME = Path.Combine(Path.GetDirectoryName(uriRun.LocalPath), "SellaVia.SoftReg.Function.dll");
			if (File.Exists(FILE_NAME))
			{
				Assembly asm = Assembly.LoadFrom(FILE_NAME);
				Type[] AllTypes = asm.GetTypes();
				foreach (Type t in AllTypes)
				{
					// Interfaces are skipped because an interface deriving from the one sought
					// also matches and cannot be instantiated.
					if (t.IsClass == false) continue;
					// Matching is by simple interface name, so an interface with that name from
					// any namespace counts. The first matching class in GetTypes order is created.
					if (t.GetInterface(typeof(IHDSoftReg3rdParty).Name) != null)
						return (IHDSoftReg3rdParty)Activator.CreateInstance(t);
				}
			}
			// Callers get null when the file is absent or holds no implementing class.
			return null;
		}

		static IHDSoftReg LoadSoftReg()
		{
			Uri uriRun = new Uri(typeof(SRFactory).Assembly.CodeBase);
			string FILE_NAME = Path.Combine(Path.GetDirectoryName(uriRun.LocalPath), "SellaVia.SoftReg.Function.dll");
			if (File.Exists(FILE_NAME))
			{
				Assembly asm = Assembly.LoadFrom(FILE_NAME);
				Type[] AllTypes = asm.GetTypes();
				foreach (Type t in AllTypes)
				{
					if (t.IsClass == false) continue;
					// A class implementing IHDSoftReg3rdParty also matches here, since that
					// interface extends IHDSoftReg.
					if (t.GetInterface(typeof(IHDSoftReg).Name) != null)
						return (IHDSoftReg)Activator.CreateInstance(t);
				}
			}
			return null;
		}
	}
	/// <summary>
	/// 授權產生或授權檢驗介面
	/// </summary>
	public interface IHDSoftReg
	{
		#region 屬性
		/// <summary>
		/// 程式集識別碼，比方軟體開發者代碼或公司代號,2-char 以上通常分類是公司或開發商
		/// </summary>
		string ProgramID  { get;set; }
		/// <summary>
		/// 通用的密碼(字串)請至少是4碼以上的數字或字母
		/// </summary>
		string GeneralKey { get;set; }
		/// <summary>
		/// 本屬性為業務員輸入授權碼以驗證
		/// </summary>
		string Answerkey  { get;set; } 
		/// <summary>
		/// [客戶產品部分]傳回本程式集的請求碼，提供給業務員輸入授權碼時需要的主碼串
		/// </summary>
		string Requestkey { get; }
		/// <summary>
		/// 尚餘授權期限，若試用版則可用小時數的方式表達
		/// </summary>
		int RemainingTerm{ get;}
		/// <summary>
		/// 此程式的到期日
		/// </summary>
		DateTime ExpirationDate{ get;}
		/// <summary>
		/// 傳回本程式集是否經過業務員授權認證
		/// </summary>
		bool IsOk{ get;}
		/// <summary>
		/// 傳回本程式集的合法授權碼是否為真
		/// </summary>
		bool IsKeysOk{ get;}
		/// <summary>
		/// 傳回本程式集是否為有效的授權期限內
		/// </summary>
		bool IsDateOk{ get; }
		#endregion
		#region 方法
		/// <summary>
		/// 母碟產生器:給定一個外來 Requestkey,經過此方法除得一個用戶閱讀的應答碼(當然，騎縫章  - GenaralKey - 也很正規的強化保護) 
		/// </summary>
		/// <param name="foreignRequestKey">外來申請碼</param>
		/// <param name="expirationDate">授權期限</param>
		string GetAnswerKeyForeign(string foreignRequestKey,DateTime expirationDate);
		/// <summary>
		/// 是否為試用版試算
		/// </summary>
		bool IsDemoVersion { get; }
		/// <summary>
		/// 檢查 Answerkey 屬性的授權碼狀況
		/// </summary>
		/// <returns>傳回真假值對應成功與否 IsOk 屬性值</returns>
		bool Check();
		/// <summary>
		/// 檢查傳入的授權碼狀況
		/// </summary>
		/// <param name="answerKey">在授權時所花錢購買的唯一 Key</param>
		bool Check(string answerKey);
		/// <summary>
		/// 以檔案內容為 Reqestkey 的配置值重新檢查合法性
		/// </summary>
		bool CheckFromSettings();
		/// <summary>
		/// 依照Requestkey配置變數檢查合法性及最小檢查時限(waitingPeriod 設定的最小時限以上才通過)
		/// </summary>
		/// <param name="waitingPeriod">等待下次檢查的週期秒數</param>
		/// <returns>至少上次檢查需大於等於 waitingPeriod 秒的週期才通過。</returns>
		bool CheckFromSettings(int waitingPeriod);
		/// <summary>
		/// 將目前的配置值儲存到預定目錄
		/// </summary>
		void Save();
		void Save(string FileName);
		#endregion
	}

	public interface IHDSoftReg3rdParty : IHDSoftReg
	{
		/// <summary>
		/// 服務站程式名稱
		/// </summary>
		string ProgramName3rdParty { get; set; }
		/// <summary>
		/// 依照Requestkey配置變數檢查合法性及最小檢查時限(waitingPeriod 設定的最小時限以上才通過)
		/// </summary>
		/// <param name="waitingPeriod">等待下次檢查的週期秒數</param>
		/// <param name="ProgramName3rdParty">受檢查程式</param>
		/// <returns>至少上次檢查需大於等於 waitingPeriod 秒的週期才通過。</returns>
		bool CheckFromSettings(int waitingPeriod, string ProgramName3rdParty="");
		/// <summary>
		/// Per the summary above, 0 means commit and -1 means rollback.
		/// </summary>
		int ExitCode { get; set; }
	}
}
