/*
 * Connects a Word COM add-in to its ribbon and routes each ribbon event to one
 * ThesesAssistDrawer.MainForm object held in mf, which does the document work. Word calls
 * OnConnection first, which keeps the Application. GetCustomUI then sets the UI culture and
 * returns the ribbon XML, and Ribbon_Load stores the ribbon, builds mf and fills the default
 * labels, tips and images. OnStartupComplete leaves every control disabled until StartAddin
 * succeeds. From then on, the get callbacks answer by control id, reading either the cached text,
 * image and enable fields of this class or flags on mf. The action callbacks call mf, rebuild the
 * cached fields the change affects and invalidate those controls so Word asks again. Dynamic menus
 * run a pre-check on mf and copy its flags into the cached fields before their XML is returned.
 */
using Extensibility;
using System;
using System.Runtime.InteropServices;
using Office = Microsoft.Office.Core;
using Word = Microsoft.Office.Interop.Word;

using System.Globalization;
using System.Windows.Forms;
using Microsoft.Win32;

namespace WordAddIn_TAD
{
	/// <summary>
	/// The ProgId must stay equal to the registry key name that GetTADdirFromRegistry opens.
	/// Otherwise the install folder cannot be found, and help, StartTAD and the main form all get
	/// an empty directory.
	/// </summary>
	[ProgId("WordAddIn_TAD.Connect")]
	[Guid("03EB9F4F-17E8-4D76-845D-D307CA737C5F")]
	public class Connect : IDTExtensibility2, Office.IRibbonExtensibility
	{
		/// <summary>
		/// Static, so the form classes and this instance share the single Word Application that
		/// OnConnection receives.
		/// </summary>
		public static Word.Application app;

		/// <summary>
		/// Set to true only in StartAddin, after registration allowed use and PrepareAddin
		/// returned. Until then the three group dialogs do nothing when clicked, rbStartAddin stays
		/// visible, and the setup, register and about tips carry the "enabled after start" note.
		/// </summary>
		bool addinStarted;
		/// <summary>
		/// Separate from addinStarted. GetEnabled reads only this flag, and OnStartupComplete
		/// clears it.
		/// </summary>
		bool enableCtrls;
		/// <summary>
		/// Chooses the UI culture, the help file name and the category prefix on the format tips,
		/// and hides the reference-format menu when true.
		/// </summary>
		internal static bool enVersion = false;

		/// <summary>
		/// Built by InitAddin during Ribbon_Load. If the MainForm constructor throws, the exception
		/// text is shown in a message box and this field keeps its default.
		/// </summary>
		ThesesAssistDrawer.MainForm mf;
		/// <summary>
		/// The IRibbonUI that Word passes to Ribbon_Load. This class uses it only to invalidate
		/// controls so that Word calls their get callbacks again, and MainForm receives the same
		/// object in its constructor.
		/// </summary>
		Office.IRibbonUI ribbon;

		/// <summary>
		/// Appended to the rbLockRange supertip. It starts as txtNone in InitVars and is then
		/// replaced by the name that AddinLockRange2 or AddinUnlockRange2 returns.
		/// </summary>
		string bmNameLockRange;

		/// <summary>
		/// Title and image cache for the navigation-select toggle. GetImage, GetScreentip,
		/// GetPressed and the toggle action all rebuild it from mf.NavSelectOn or the pressed
		/// value, so the cache never leads the mf state.
		/// </summary>
		string tipTitleNavSel;
		System.Drawing.Bitmap imgNavSel;

		/// <summary>
		/// Label, screentip title and supertip of the heading-level split button. They are
		/// rewritten together when sbHeadingLvlN__btn is toggled, so the three texts describe the
		/// same mode.
		/// </summary>
		string tipTitleHeadingLvlN, tipHeadingLvlN, lblHeadingLvlN;
		/// <summary>
		/// True means the nine level buttons select heading numbers, and false means they select
		/// heading paragraphs. It is never set in InitVars, so it starts false, which matches the
		/// paragraph label and "turn numbers on" title that InitVars assigns.
		/// </summary>
		bool bHeadingLvlNBatSelNum;

		/// <summary>
		/// Aspect-lock title and image, rebuilt from the pressed state by the toggle action and by
		/// GetPressed. They start in the unlocked state from InitVars.
		/// </summary>
		string tipTitleLockAspect;
		System.Drawing.Bitmap imgLockAspect;

		/// <summary>
		/// Table-switch modes: 1 is rows, 2 is columns, 3 is cells. The three tags always hold a
		/// permutation of 1, 2 and 3, so each mode sits on exactly one control. The split button
		/// shows the active mode and the two menu buttons show the others. Only swaps change them
		/// after InitVars.
		/// </summary>
		int sbTblSwitch1Tag, rbTblSwitch2Tag, rbTblSwitch3Tag;
		/// <summary>
		/// Per-slot texts for the table-switch controls. Slot 1 is the split button, and slots 2
		/// and 3 are the menu buttons. Each slot's title, tip, label and image are rebuilt from
		/// that slot's tag by UpdateSbTblSwitch1, UpdateRbTblSwitch2 and UpdateRbTblSwitch3.
		/// </summary>
		string tipTitleTblSwitch1, tipTitleTblSwitch2, tipTitleTblSwitch3;
		string tipTblSwitch1, tipTblSwitch2, tipTblSwitch3;
		string lblTblSwitch1, lblTblSwitch2, lblTblSwitch3;
		/// <summary>
		/// Images for the three slots. GetImage returns these fields directly, so they must be
		/// rebuilt whenever a tag changes, or an image stops matching its label.
		/// </summary>
		System.Drawing.Bitmap imgTblSwitch1, imgTblSwitch2, imgTblSwitch3;

		/// <summary>
		/// Texts and image of the figure-border button. They start in the "show border" set from
		/// InitVars and flip in UpdateSbShowFigBorder after each toggle in mf.
		/// </summary>
		string tipTitleShowFigBorder, tipShowFigBorder, lblShowFigBorder;
		System.Drawing.Bitmap imgShowFigBorder;

		/// <summary>
		/// Texts and image of the field-code button, flipped by UpdateRbFieldsShowCode after
		/// mf.AddinToggleShowFieldCode2 runs.
		/// </summary>
		string tipTitleFieldsShowCode, tipFieldsShowCode, lblFieldsShowCode;
		System.Drawing.Bitmap imgFieldsShowCode;

		/// <summary>
		/// Supertips of the two header switch buttons. UpdateTipsFieldsInsert fills them each time
		/// the field-insert menu opens, and nothing else writes them.
		/// </summary>
		string tipHeadingSwitch, tipAppendixHeadSwitch;

		/// <summary>
		/// Tips and enable flags for the bookmark menu. UpdateTipsBmManagement copies them from mf
		/// each time that menu opens, and RibbonControl_GetEnabled and RibbonControl_GetSupertip
		/// read them back per id.
		/// </summary>
		string tipBmShowList, tipBmAdd, tipBmInsert, tipBmInsertBatch, tipBmInsertBatchOtherRow, tipCircledNumIns;
		bool bBmShowList, bBmAdd, bBmInsert, bBmInsertBatch, bBmInsertBatchOtherRow, bCircledNumIns;

		/// <summary>
		/// Tips and enable flags of the two regulate-format buttons. InitVars sets the tips but not
		/// the flags, so the flags keep their default false until UpdateTipsFormat first runs when
		/// the format menu opens.
		/// </summary>
		string tipRegulateLayouts, tipRegUpdLayouts;
		bool bRegulateLayouts, bRegUpdLayouts;

		/// <summary>
		/// Screentip title and supertip for record-and-insert of cross references. The title starts
		/// as the "on" text and is switched by the toggle action and by GetPressed.
		/// </summary>
		string tipTitleRecInsRef, tipRecInsRef;

		/// <summary>
		/// Same pair for record-and-insert of ranges, kept in step with mf.autoRngInserting in the
		/// same two places.
		/// </summary>
		string tipTitleRecInsRng, tipRecInsRng;

		#region SetCulture
		//内置多功能函数，切换中英文界面

		void SetCulture()
		{
			// Only CurrentUICulture is set, which steers resource lookup. Number and date
			// formatting keep the user's regional culture.
			if (enVersion)
			{
				// Each call builds a fresh CultureInfo, so calling SetCulture again after
				// enVersion changes takes effect at once on the current thread.
				System.Threading.Thread.CurrentThread.CurrentUICulture = new CultureInfo("en-US");
			}
			else
			{
				System.Threading.Thread.CurrentThread.CurrentUICulture = new CultureInfo("zh-CN");
			}
		}

		/// <summary>
		/// Must be called before the thread starts, so that the thread resolves resources in the
		/// add-in's language from its first lookup on.
		/// </summary>
		void SetCulture(ref System.Threading.Thread t)
		{
			// Same choice as the parameterless overload, but it is applied to the given thread
			// object instead of the calling thread.
			if (enVersion)
			{
				t.CurrentUICulture = new CultureInfo("en-US");
			}
			else
			{
				t.CurrentUICulture = new CultureInfo("zh-CN");
			}
		}
		#endregion

		#region Native Link Call

		/// <summary>
		/// Process.Start with a URL hands it to the shell, which opens the default browser. Any
		/// failure is shown instead of reaching Word.
		/// </summary>
		void OpenTemplatesLibrary()
		{
			// Each link method in this region has the same shape: a fixed address, Process.Start,
			// and a message box with the exception text if the shell cannot open it. This one is
			// called for the rbTemplates button.
			string url = "https://www.vendor-site.example/prod_tad/ch/docs/templates.html";
			try
			{
				System.Diagnostics.Process.Start(url);
			}
			catch (Exception ex)
			{
				// MessageBoxIcon.Hand shows the error icon, with msgExcept as the caption. The
				// exception is not rethrown, so the ribbon callback returns normally.
				MessageBox.Show(ex.Message, AddinStrings.msgExcept, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Hand);
			}
		}

		//查重
		void OpenHyperLink4ThesesCheck()
		{
			// Called for the rbThesesCheck button from RibbonButton_OnAction. The failure path is
			// the same as in OpenTemplatesLibrary.
			string strHlkUrl = "https://www.papertime.com.cn/QuateVia/check/vipdxs.html";
			try
			{
				System.Diagnostics.Process.Start(strHlkUrl);
			}
			catch (Exception ex)
			{
				MessageBox.Show(ex.Message, AddinStrings.msgExcept, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Hand);
			}
		}

		//修重
		void OpenHyperLink4ThesesModify()
		{
			// Called for the rbThesesModify button. The pattern is the same as the other link
			// methods.
			string strHlkUrl = "https://www.papertime.com.cn/QuateVia/help/cnki.html";
			try
			{
				System.Diagnostics.Process.Start(strHlkUrl);
			}
			catch (Exception ex)
			{
				MessageBox.Show(ex.Message, AddinStrings.msgExcept, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Hand);
			}
		}

		/// <summary>
		/// Opened by the rbAIChat button in RibbonButton_OnAction. Its supertip comes from
		/// tttAIChat and its image from Selected_ChatAI.
		/// </summary>
		void OpenHyperLink4AIChat()
		{
			string strHlkUrl = "https://www.vendor-site.example/ai_chat/chat.asp";
			try
			{
				System.Diagnostics.Process.Start(strHlkUrl);
			}
			catch (Exception ex)
			{
				MessageBox.Show(ex.Message, AddinStrings.msgExcept, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Hand);
			}
		}

		/// <summary>
		/// Opened by the rbAIGenerate button. Its image and supertip cases sit next to rbAIChat in
		/// the callbacks.
		/// </summary>
		void OpenHyperLink4AIGenerate()
		{
			string strHlkUrl = "https://www.vendor-site.example/ai_generate/generate.asp";
			try
			{
				System.Diagnostics.Process.Start(strHlkUrl);
			}
			catch (Exception ex)
			{
				MessageBox.Show(ex.Message, AddinStrings.msgExcept, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Hand);
			}
		}

		/// <summary>
		/// Opened by the rbIntroPWS button. Its image is pws_icon_32 and its supertip is
		/// tttIntroPWS.
		/// </summary>
		void OpenHyperLink4IntroPWS()
		{
			string strHlkUrl = "https://www.vendor-site.example/prod_nic/ch/resources/intro_pws.asp";
			try
			{
				System.Diagnostics.Process.Start(strHlkUrl);
			}
			catch (Exception ex)
			{
				MessageBox.Show(ex.Message, AddinStrings.msgExcept, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Hand);
			}
		}

		/// <summary>
		/// Opened by the rbIntroTMK button, which is the last case in RibbonButton_OnAction.
		/// </summary>
		void OpenHyperLink4IntroTMK()
		{
			string strHlkUrl = "https://www.vendor-site.example/prod_nic/ch/resources/intro_tmk.asp";
			try
			{
				System.Diagnostics.Process.Start(strHlkUrl);
			}
			catch (Exception ex)
			{
				MessageBox.Show(ex.Message, AddinStrings.msgExcept, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Hand);
			}
		}
		#endregion

		#region Update Properties

		/// <summary>
		/// Called only from DynamicMenu_GetContent for mnuFormat, right after
		/// AddinPreCheck4mnuFormat2. That way mf.bUnreged and mf.bDocScientific are fresh when the
		/// two tips and the two enable flags read by RibbonControl_GetEnabled are rebuilt.
		/// </summary>
		void UpdateTipsFormat()
		{
			// When unregistered, both format actions are disabled and their tips get the "active
			// after registration" note. When registered and Chinese, the tips are prefixed by
			// thesis category taken from mf.bDocScientific. English tips get no prefix.
			if( mf.bUnreged)
			{
				// RibbonControl_GetEnabled returns these two flags for rbRegulateLayouts and
				// rbRegUpdLayouts, so both items show greyed out with the explanation below.
				bRegulateLayouts = false;
				bRegUpdLayouts = false;

				// The double line break puts a blank line between the function description and the
				// registration note in the tooltip.
				tipRegulateLayouts = ThesesAssistDrawer.My.Resources.TadStrings.ttt4RegulateLayoutsWord + "\r\n\r\n"
										+ ThesesAssistDrawer.My.Resources.TadStrings.msgFunctionActiveAfterRegistered;
				tipRegUpdLayouts = ThesesAssistDrawer.My.Resources.TadStrings.ttt4RegUpdLayoutsWord + "\r\n\r\n"
										+ ThesesAssistDrawer.My.Resources.TadStrings.msgFunctionActiveAfterRegistered;
			}
			else
			{
				bRegulateLayouts = true;
				bRegUpdLayouts = true;

				if(enVersion)
				{
					// English tips are the bare resource strings, with no category prefix and no
					// note.
					tipRegulateLayouts = ThesesAssistDrawer.My.Resources.TadStrings.ttt4RegulateLayoutsWord;
					tipRegUpdLayouts = ThesesAssistDrawer.My.Resources.TadStrings.ttt4RegUpdLayoutsWord;
				}
				else
				{
					if(mf.bDocScientific)
					{
						// The prefix ends with a full-width comma and a line break, so the shared
						// description starts on its own line below the category phrase.
						tipRegulateLayouts = "适用于理工类毕业论文，\r\n" + ThesesAssistDrawer.My.Resources.TadStrings.ttt4RegulateLayoutsWord;
						tipRegUpdLayouts = "适用于理工类毕业论文，\r\n" + ThesesAssistDrawer.My.Resources.TadStrings.ttt4RegUpdLayoutsWord;
					}
					else
					{
						// Same layout as the other branch, with the other category phrase, used
						// when mf.bDocScientific is false.
						tipRegulateLayouts = "适用于文史类毕业论文，\r\n" + ThesesAssistDrawer.My.Resources.TadStrings.ttt4RegulateLayoutsWord;
						tipRegUpdLayouts = "适用于文史类毕业论文，\r\n" + ThesesAssistDrawer.My.Resources.TadStrings.ttt4RegUpdLayoutsWord;
					}
				}
			}
		}

		/// <summary>
		/// The header switch buttons need a recognised heading bookmark. Without one they get
		/// prompt tips, and GetEnabled disables them from mf.isBmOfTadHea. With one, the current
		/// bookmark name is appended, and the heading number and text only when it is not empty.
		/// </summary>
		void UpdateTipsFieldsInsert()
		{
			// The tips are rebuilt from mf on each menu opening. A stale bookmark name from an
			// earlier opening is therefore replaced or dropped here.
			if( ! mf.isBmOfTadHea)
			{
				tipHeadingSwitch = ThesesAssistDrawer.My.Resources.TadStrings.tttHeaderHeadingSwitchPromptA;
				tipAppendixHeadSwitch = ThesesAssistDrawer.My.Resources.TadStrings.tttHeaderAppendixHeadSwitchPromptA;
			}
			else
			{
				// The prompt strings are replaced by the base tip followed directly by the current
				// bookmark name from mf, with no separator added here.
				tipHeadingSwitch = ThesesAssistDrawer.My.Resources.TadStrings.tttHeaderHeadingSwitch + mf.AddinGetCurBmName();
				tipAppendixHeadSwitch = ThesesAssistDrawer.My.Resources.TadStrings.tttHeaderAppendixHeadSwitch + mf.AddinGetCurBmName();

				// The text is read once into a local so both tips get the same line. An empty
				// value leaves the tips ending with the bookmark name.
				string noteCurHeadingNumAndText = mf.noteCurHeadingNumAndText;
				if(noteCurHeadingNumAndText != "")
				{
					tipHeadingSwitch += "\r\n" + noteCurHeadingNumAndText;
					tipAppendixHeadSwitch += "\r\n" + noteCurHeadingNumAndText;
				}
			}
		}

		/// <summary>
		/// When mf.bCircledNumIns is false, the circled-number entry is disabled and its tip says
		/// the form is already open.
		/// </summary>
		void UpdateTipsChapNumStyle()
		{
			// Called from DynamicMenu_GetContent for mnuChapNumStyle after its pre-check.
			// RibbonControl_GetEnabled returns bCircledNumIns for rbCircledNum.
			if(mf.bCircledNumIns)
			{
				bCircledNumIns = true;
				tipCircledNumIns = ThesesAssistDrawer.My.Resources.TadStrings.tttCircledNum;
			}
			else
			{
				bCircledNumIns = false;
				// The reason goes on a second line inside parentheses, following the same pattern
				// as the bookmark tips.
				tipCircledNumIns = ThesesAssistDrawer.My.Resources.TadStrings.tttCircledNum + "\r\n(" +
									ThesesAssistDrawer.My.Resources.TadStrings.msgCircledNumInsFormAlreadyOpened + ")";
			}
		}

		/// <summary>
		/// Each bookmark flag is copied from mf along with a matching tip. A false flag appends the
		/// reason in parentheses so the disabled item explains itself.
		/// </summary>
		void UpdateTipsBmManagement()
		{
			// When the list form is open, its menu item is greyed out and the tip names the open
			// form.
			if(mf.bBmShowList)
			{
				bBmShowList = true;
				tipBmShowList = ThesesAssistDrawer.My.Resources.TadStrings.tttBmShowList;
			}
			else
			{
				bBmShowList = false;
				tipBmShowList = ThesesAssistDrawer.My.Resources.TadStrings.tttBmShowList + "\r\n(" + 
									ThesesAssistDrawer.My.Resources.TadStrings.msgBookmarkFormAlreadyOpened + ")";
			}

			// Same rule for the add form: disabled with an explanation while mf.bBmAdd is false.
			if(mf.bBmAdd)
			{
				bBmAdd = true;
				tipBmAdd = ThesesAssistDrawer.My.Resources.TadStrings.tttBmAdd;
			}
			else
			{
				bBmAdd = false;
				tipBmAdd = ThesesAssistDrawer.My.Resources.TadStrings.tttBmAdd + "\r\n(" +
							ThesesAssistDrawer.My.Resources.TadStrings.msgBookmarkAddFormAlreadyOpened + ")";
			}

			// The three insert actions are enabled or disabled together from mf.bBmList. When
			// enabled, only the single insert names the current entry, mf.sBmListCur.
			if(mf.bBmList)
			{
				bBmInsert = true;
				bBmInsertBatch = true;
				bBmInsertBatchOtherRow = true;
				// Only the single insert tip carries the entry name. For example, with sBmListCur
				// set to "fig1", the tip's second line is the ttt4BmName label followed by fig1,
				// inside parentheses.
				tipBmInsert = ThesesAssistDrawer.My.Resources.TadStrings.ttt4BmInsert + "\r\n(" + ThesesAssistDrawer.My.Resources.TadStrings.ttt4BmName + mf.sBmListCur + ")";
				tipBmInsertBatch = ThesesAssistDrawer.My.Resources.TadStrings.ttt4BmInsertBatch;
				tipBmInsertBatchOtherRow = ThesesAssistDrawer.My.Resources.TadStrings.ttt4BmInsertBatchOtherRow;

			}
			else
			{
				bBmInsert = false;
				bBmInsertBatch = false;
				bBmInsertBatchOtherRow = false;
				// All three tips get the same copy-text note, matching what InitVars sets before
				// the menu first opens.
				tipBmInsert = ThesesAssistDrawer.My.Resources.TadStrings.ttt4BmInsert + "\r\n(" + ThesesAssistDrawer.My.Resources.TadStrings.msgFunctionActiveAfterCopyText + ")";
				tipBmInsertBatch = ThesesAssistDrawer.My.Resources.TadStrings.ttt4BmInsertBatch + "\r\n(" + ThesesAssistDrawer.My.Resources.TadStrings.msgFunctionActiveAfterCopyText + ")";
				tipBmInsertBatchOtherRow = ThesesAssistDrawer.My.Resources.TadStrings.ttt4BmInsertBatchOtherRow + "\r\n(" + ThesesAssistDrawer.My.Resources.TadStrings.msgFunctionActiveAfterCopyText + ")";
			}
		}

		/// <summary>
		/// Label, title, tip and image all follow mf.bShowFigBorder. Call it after the toggle in
		/// mf, or the button shows the old state.
		/// </summary>
		void UpdateSbShowFigBorder()
		{
			// When mf.bShowFigBorder is true, the ShowFig texts and image are used. That is the
			// opposite of the starting set in InitVars, so the button names the other view.
			if(mf.bShowFigBorder)
			{
				lblShowFigBorder = ThesesAssistDrawer.My.Resources.TadStrings.sttShowFig;
				tipTitleShowFigBorder = ThesesAssistDrawer.My.Resources.TadStrings.sttShowFig;
				tipShowFigBorder = ThesesAssistDrawer.My.Resources.TadStrings.tttShowFig;
				imgShowFigBorder = Resource1.Fig_ShowFig;
			}
			else
			{
				lblShowFigBorder = ThesesAssistDrawer.My.Resources.TadStrings.sttShowFigBorder;
				tipTitleShowFigBorder = ThesesAssistDrawer.My.Resources.TadStrings.sttShowFigBorder;
				tipShowFigBorder = ThesesAssistDrawer.My.Resources.TadStrings.tttShowFigBorder;
				imgShowFigBorder = Resource1.Fig_ShowFigBorder;
			}
		}

		/// <summary>
		/// Same pattern for field codes: when codes are shown, the button offers to show results.
		/// </summary>
		void UpdateRbFieldsShowCode()
		{
			// The label comes from tsmiText strings, and the title and tip come from stt and ttt
			// strings. All four follow mf.bShowFieldCodes.
			if(mf.bShowFieldCodes)
			{
				lblFieldsShowCode = ThesesAssistDrawer.My.Resources.TadStrings.tsmiTextShowFieldResult;
				tipTitleFieldsShowCode = ThesesAssistDrawer.My.Resources.TadStrings.sttShowFieldResult;
				tipFieldsShowCode = ThesesAssistDrawer.My.Resources.TadStrings.tttFieldsShowResult;
				imgFieldsShowCode = Resource1.Fields_ShowResult;
			}
			else
			{
				lblFieldsShowCode = ThesesAssistDrawer.My.Resources.TadStrings.tsmiTextShowFieldCode;
				tipTitleFieldsShowCode = ThesesAssistDrawer.My.Resources.TadStrings.sttShowFieldCode;
				tipFieldsShowCode = ThesesAssistDrawer.My.Resources.TadStrings.tttFieldsShowCode;
				imgFieldsShowCode = Resource1.Fields_ShowCode;
			}
		}

		#endregion

		#region Button Call Methods

		/// <summary>
		/// The merge toggle runs on its own thread while the caller waits on Join, so the ribbon
		/// callback returns only after the work ends. A new thread does not take the caller's UI
		/// culture on this framework. SetCulture has to run before Start, or resource strings
		/// inside the work come out in the default language.
		/// </summary>
		void ConsecToggleMerge()
		{
			// The catch covers creating, starting and joining the thread, and shows the message
			// with no caption.
			try
			{
				// The thread runs mf.AddinConsecToggleMerge directly. No state from this class is
				// passed to it.
				System.Threading.Thread thread = new System.Threading.Thread(new System.Threading.ThreadStart(mf.AddinConsecToggleMerge));
				SetCulture(ref thread);
				thread.Start();
				// Join blocks the ribbon callback until the toggle finishes. The label, tip and
				// image read from mf.bConsecUnmerge2 afterwards then see its final value.
				thread.Join();
			}
			catch (Exception ex)
			{
				MessageBox.Show(ex.Message);
			}
		}

		/// <summary>
		/// Swaps the split button's mode with the third menu button's mode, which keeps the
		/// permutation intact. Example: with (1, 2, 3) the split button becomes 3 (cells) and
		/// rbTblSwitch3 becomes 1 (rows).
		/// </summary>
		void SwitchTag31()
		{
			int temp;

			// A swap through temp changes only two of the three tags, so the set stays a
			// permutation of 1, 2 and 3.
			temp = rbTblSwitch3Tag;
			rbTblSwitch3Tag = sbTblSwitch1Tag;
			sbTblSwitch1Tag = temp;
		}

		/// <summary>
		/// Same swap with the second menu button. Example: with (1, 2, 3) the split button becomes
		/// 2 (columns) and rbTblSwitch2 becomes 1 (rows).
		/// </summary>
		void SwitchTag21()
		{
			int temp;

			// Same three-step swap. rbTblSwitch3Tag is not touched, so only the second menu slot
			// needs rebuilding afterwards.
			temp = rbTblSwitch2Tag;
			rbTblSwitch2Tag = sbTblSwitch1Tag;
			sbTblSwitch1Tag = temp;
		}

		/// <summary>
		/// Returns "" for a tag outside 1 to 3, which gives a title made only of the on/off verb.
		/// </summary>
		string GetLbl4TblSwitch()
		{
			// Used by ToggleButton_GetPressed to rebuild the split button title. It gives the
			// short noun that follows the on or off verb.
			switch(sbTblSwitch1Tag)
			{
				case 1:
					return AddinStrings.sttSwitchRow;
				case 2:
					return AddinStrings.sttSwitchColumn;
				case 3:
					return AddinStrings.sttSwitchCell;
				default:
					return "";
			}
		}

		/// <summary>
		/// Menu entries use the short "S"-style labels here and the "A"-style labels in the second
		/// slot, so the two slots can show different texts for the same mode.
		/// </summary>
		void UpdateRbTblSwitch3()
		{
			// Only the tag decides the texts. A value other than 1, 2 or 3 leaves the previous
			// title, tip, label and image in place.
			if(rbTblSwitch3Tag == 1)
			{
				tipTitleTblSwitch3 = AddinStrings.txtSwitchRow;
				tipTblSwitch3 = ThesesAssistDrawer.My.Resources.TadStrings.tttSwitchRow;
				lblTblSwitch3 = AddinStrings.lblSwitchRowS;
				imgTblSwitch3 = Resource1.z_switch_rows;
			}
			else if(rbTblSwitch3Tag == 2)
			{
				tipTitleTblSwitch3 = AddinStrings.txtSwitchColumn;
				tipTblSwitch3 = ThesesAssistDrawer.My.Resources.TadStrings.tttSwitchColumn;
				lblTblSwitch3 = AddinStrings.lblSwitchColumnS;
				imgTblSwitch3 = Resource1.z_switch_columns;
			}
			else if(rbTblSwitch3Tag == 3)
			{
				tipTitleTblSwitch3 = AddinStrings.txtSwitchCell;
				tipTblSwitch3 = ThesesAssistDrawer.My.Resources.TadStrings.tttSwitchCell;
				lblTblSwitch3 = AddinStrings.lblSwitchCellS;
				imgTblSwitch3 = Resource1.z_switch_cells;
			}
		}

		void UpdateRbTblSwitch2()
		{
			// Same mapping as slot 3, but with the A-style labels. For example, tag 1 gives
			// lblSwitchRowA and the rows image.
			if (rbTblSwitch2Tag == 1)
			{
				tipTitleTblSwitch2 = AddinStrings.txtSwitchRow;
				tipTblSwitch2 = ThesesAssistDrawer.My.Resources.TadStrings.tttSwitchRow;
				lblTblSwitch2 = AddinStrings.lblSwitchRowA;
				imgTblSwitch2 = Resource1.z_switch_rows;
			}
			else if(rbTblSwitch2Tag == 2)
			{
				tipTitleTblSwitch2 = AddinStrings.txtSwitchColumn;
				tipTblSwitch2 = ThesesAssistDrawer.My.Resources.TadStrings.tttSwitchColumn;
				lblTblSwitch2 = AddinStrings.lblSwitchColumnA;
				imgTblSwitch2 = Resource1.z_switch_columns;
			}
			else if(rbTblSwitch2Tag == 3)
			{
				tipTitleTblSwitch2 = AddinStrings.txtSwitchCell;
				tipTblSwitch2 = ThesesAssistDrawer.My.Resources.TadStrings.tttSwitchCell;
				lblTblSwitch2 = AddinStrings.lblSwitchCellA;
				imgTblSwitch2 = Resource1.z_switch_cells;
			}
		}

		/// <summary>
		/// pressed picks the verb for the title: when switching is on, the title offers to turn it
		/// off. A tag outside 1 to 3 leaves all four fields with their previous values.
		/// </summary>
		void UpdateSbTblSwitch1(bool pressed)
		{
			// Example: pressed true and tag 2 give the title txtTurnOff + sttSwitchColumn, the
			// label txtSwitchColumn and the columns image.
			string turnOnOrOff = pressed? AddinStrings.txtTurnOff : AddinStrings.txtTurnOn;

			if(sbTblSwitch1Tag == 1)
			{
				tipTitleTblSwitch1 = turnOnOrOff + AddinStrings.sttSwitchRow;
				tipTblSwitch1 = ThesesAssistDrawer.My.Resources.TadStrings.tttSwitchRow;
				lblTblSwitch1 = AddinStrings.txtSwitchRow;
				imgTblSwitch1 = Resource1.z_switch_rows;
			}
			else if (sbTblSwitch1Tag == 2)
			{
				tipTitleTblSwitch1 = turnOnOrOff + AddinStrings.sttSwitchColumn;
				tipTblSwitch1 = ThesesAssistDrawer.My.Resources.TadStrings.tttSwitchColumn;
				lblTblSwitch1 = AddinStrings.txtSwitchColumn;
				imgTblSwitch1 = Resource1.z_switch_columns;
			}
			else if(sbTblSwitch1Tag == 3)
			{
				tipTitleTblSwitch1 = turnOnOrOff + AddinStrings.sttSwitchCell;
				tipTblSwitch1 = ThesesAssistDrawer.My.Resources.TadStrings.tttSwitchCell;
				lblTblSwitch1 = AddinStrings.txtSwitchCell;
				imgTblSwitch1 = Resource1.z_switch_cells;
			}
		}

		/// <summary>
		/// Turning on starts auto switching, then sets its type from the split button's tag, then
		/// applies one switch at once. The type has to be set before the immediate switch. A tag
		/// outside 1 to 3 starts switching without setting a type. Turning off only stops switching
		/// and leaves the tags alone.
		/// </summary>
		void UpdateActions4sbTblSwitch1(bool pressed)
		{
			if(pressed)
			{
				// Switching is started before the type is set, so mf is already switching when the
				// type and the first switch arrive.
				mf.AddinStartAutoRngSwitching();

				// Example: tag 3 sets AutoRngSwitchType.Cell and then calls AddinSwitchCell once.
				// Tag 1 sets RowOnly and calls AddinSwitchRows.
				switch (sbTblSwitch1Tag)
				{
					case 1:
						mf.AddinUpdateAutoRngSwitchingType(ThesesAssistDrawer.TAD.AutoRngSwitchType.RowOnly);
						mf.AddinSwitchRows();
						break;
					case 2:
						mf.AddinUpdateAutoRngSwitchingType(ThesesAssistDrawer.TAD.AutoRngSwitchType.ColumnOnly);
						mf.AddinSwitchColumns();
						break;
					case 3:
						mf.AddinUpdateAutoRngSwitchingType(ThesesAssistDrawer.TAD.AutoRngSwitchType.Cell);
						mf.AddinSwitchCell();
						break;
					default:
						break;
				}
			}
			else
			{
				// Only stopping is requested. The tags, texts and images stay as they were, and
				// the title verb is handled by UpdateSbTblSwitch1.
				mf.AddinStopAutoRngSwitching();
			}
		}

		void ShowFormGrpPara()
		{
			// Before start, the click does nothing and no message is shown, unlike StartAddin,
			// which warns.
			if(addinStarted)
			{
				// ShowDialog is modal, so the ribbon callback returns only after the dialog is
				// closed.
				FormGrpPara formGrpPara = new FormGrpPara(mf);
				formGrpPara.ShowDialog();
			}
		}

		void ShowFormGrpFig()
		{
			if (addinStarted)
			{
				// This dialog also receives the Word Application from the static field, in
				// addition to mf.
				FormGrpFig formGrpFig = new FormGrpFig(mf, app);
				formGrpFig.ShowDialog();
			}
		}

		void ShowFormGrpTab()
		{
			if(addinStarted)
			{
				// Opened with false here. rbConvert2ThreeLine opens the same form with true and
				// converts only on OK.
				FormGrpTab formGrpTab = new FormGrpTab(mf, false);
				formGrpTab.ShowDialog();
			}
		}

		#endregion

		#region Addin Methods

		/// <summary>
		/// Sets the ribbon state for a not-yet-started add-in. The table-switch tags are 1, 2 and
		/// 3, with matching row, column and cell images and labels. The bookmark insert buttons
		/// start disabled with the copy-text hint, and navigation select, aspect lock, field codes
		/// and figure border all start in their off state.
		/// </summary>
		void InitVars()
		{
			//提示信息初始化
			bmNameLockRange = ThesesAssistDrawer.My.Resources.TadStrings.txtNone;

			// Heading-level mode starts in paragraph selection. The title offers to turn numbers
			// on, and the tip describes number selection, which is what a press switches to.
			tipTitleHeadingLvlN = AddinStrings.sttTurnOnHeadingNumbers;
			tipHeadingLvlN = ThesesAssistDrawer.My.Resources.TadStrings.tttHeadingLvlNBatSelNum;

			// Range record-and-insert starts off, so its title is the "on" text.
			tipTitleRecInsRng = ThesesAssistDrawer.My.Resources.TadStrings.sttRecInsRngOn;
			tipRecInsRng = ThesesAssistDrawer.My.Resources.TadStrings.ttt4RecInsRng;

			// Each slot uses its own label style: txt for the split button, A for slot 2 and S for
			// slot 3. This matches what UpdateSbTblSwitch1, UpdateRbTblSwitch2 and
			// UpdateRbTblSwitch3 produce for tags 1, 2 and 3.
			lblTblSwitch1 = AddinStrings.txtSwitchRow;
			lblTblSwitch2 = AddinStrings.lblSwitchColumnA;
			lblTblSwitch3 = AddinStrings.lblSwitchCellS;
			// Switching starts off, so the title verb is txtTurnOn. After a press,
			// UpdateSbTblSwitch1 changes it to txtTurnOff.
			tipTitleTblSwitch1 = AddinStrings.txtTurnOn + AddinStrings.sttSwitchRow;
			tipTitleTblSwitch2 = AddinStrings.txtSwitchColumn;
			tipTitleTblSwitch3 = AddinStrings.txtSwitchCell;
			tipTblSwitch1 = ThesesAssistDrawer.My.Resources.TadStrings.tttSwitchRow;
			tipTblSwitch2 = ThesesAssistDrawer.My.Resources.TadStrings.tttSwitchColumn;
			tipTblSwitch3 = ThesesAssistDrawer.My.Resources.TadStrings.tttSwitchCell;
			// The starting permutation is rows on the split button, columns in slot 2 and cells in
			// slot 3, matching the images below.
			sbTblSwitch1Tag = 1;
			rbTblSwitch2Tag = 2;
			rbTblSwitch3Tag = 3;
			imgTblSwitch1 = Resource1.z_switch_rows;
			imgTblSwitch2 = Resource1.z_switch_columns;
			imgTblSwitch3 = Resource1.z_switch_cells;

			// Aspect lock starts unlocked. The title offers to lock, and the image is the unlocked
			// one, the same state GetPressed produces when mf.LockAspectOn is false.
			tipTitleLockAspect = ThesesAssistDrawer.My.Resources.TadStrings.sttLockAspectOn;
			imgLockAspect = Resource1.Fig_UnlockAspect;

			// The border button starts in the ShowFigBorder set, the branch UpdateSbShowFigBorder
			// picks when mf.bShowFigBorder is false.
			tipTitleShowFigBorder = ThesesAssistDrawer.My.Resources.TadStrings.sttShowFigBorder;
			tipShowFigBorder = ThesesAssistDrawer.My.Resources.TadStrings.tttShowFigBorder;
			lblShowFigBorder = ThesesAssistDrawer.My.Resources.TadStrings.sttShowFigBorder;
			imgShowFigBorder = Resource1.Fig_ShowFigBorder;

			// The field-code button starts in the show-code set, the branch UpdateRbFieldsShowCode
			// picks when mf.bShowFieldCodes is false.
			tipTitleFieldsShowCode = ThesesAssistDrawer.My.Resources.TadStrings.sttShowFieldCode;
			tipFieldsShowCode = ThesesAssistDrawer.My.Resources.TadStrings.tttFieldsShowCode;
			lblFieldsShowCode = ThesesAssistDrawer.My.Resources.TadStrings.tsmiTextShowFieldCode;
			imgFieldsShowCode = Resource1.Fields_ShowCode;

			// The list and add entries start enabled with plain tips. The three insert entries
			// start disabled, with the copy-text note, until the bookmark menu's pre-check reports
			// a list.
			tipBmShowList = ThesesAssistDrawer.My.Resources.TadStrings.tttBmShowList;
			tipBmAdd = ThesesAssistDrawer.My.Resources.TadStrings.tttBmAdd;
			tipBmInsert = ThesesAssistDrawer.My.Resources.TadStrings.ttt4BmInsert + "\r\n(" + ThesesAssistDrawer.My.Resources.TadStrings.msgFunctionActiveAfterCopyText + ")";
			tipBmInsertBatch = ThesesAssistDrawer.My.Resources.TadStrings.ttt4BmInsertBatch + "\r\n(" + ThesesAssistDrawer.My.Resources.TadStrings.msgFunctionActiveAfterCopyText + ")";
			tipBmInsertBatchOtherRow = ThesesAssistDrawer.My.Resources.TadStrings.ttt4BmInsertBatchOtherRow + "\r\n(" + ThesesAssistDrawer.My.Resources.TadStrings.msgFunctionActiveAfterCopyText + ")";
			bBmShowList = true;
			bBmAdd = true;
			bBmInsert = false;
			bBmInsertBatch = false;
			bBmInsertBatchOtherRow = false;

			// The circled-number entry starts enabled. Its tip is left unset until mnuChapNumStyle
			// first opens, and opening it runs UpdateTipsChapNumStyle before any item is queried.
			bCircledNumIns = true;

			// Cross-reference record-and-insert starts off, with the same title and tip the
			// release branch of the toggle sets.
			tipTitleRecInsRef = ThesesAssistDrawer.My.Resources.TadStrings.sttRecInsCROn;
			tipRecInsRef = ThesesAssistDrawer.My.Resources.TadStrings.ttt4RecordRef_Sel_Ins;

			// The format tips start without a category prefix or registration note.
			// UpdateTipsFormat replaces them the first time the format menu opens.
			tipRegulateLayouts = ThesesAssistDrawer.My.Resources.TadStrings.ttt4RegulateLayoutsWord;
			tipRegUpdLayouts = ThesesAssistDrawer.My.Resources.TadStrings.ttt4RegUpdLayoutsWord;

			// Navigation select starts with the off image and the "on" title. Both are recomputed
			// from mf.NavSelectOn on later queries.
			imgNavSel = Resource1.NavSelectOff;
			tipTitleNavSel = ThesesAssistDrawer.My.Resources.TadStrings.sttNavSelectOn;

			// The split button label matches bHeadingLvlNBatSelNum being false.
			lblHeadingLvlN = AddinStrings.sbTextHeadingPara;
		}

		//内置多功能函数，获取详细功能列表
		string GetSupertipUser(string[] rcNames, string[] rcTips)
		{
			// Builds one text from parallel arrays: each name, a line break, its tip, and a blank
			// line between entries but not after the last. Example: names {"A","B"} and tips
			// {"x","y"} give "A\r\nx\r\n\r\nB\r\ny". Empty arrays give "", and rcTips must have at
			// least as many items as rcNames or indexing throws.
			string tip = "";

			int i, count = rcNames.Length;
			for(i = 0; i < count; ++i)
			{
				tip += rcNames[i] + "\r\n";
				tip += rcTips[i];
				if(i < count - 1)
				{
					tip += "\r\n\r\n";
				}
			}

			return tip;
		}

		/// <summary>
		/// Opened by the rbVideo button, with the same failure handling as the other link methods.
		/// </summary>
		void OpenVideo()
		{
			string strHlkUrl = "https://www.vendor-site.example/prod_tad/ch/videos/tutorials.html";
			try
			{
				System.Diagnostics.Process.Start(strHlkUrl);
			}
			catch (Exception ex)
			{
				MessageBox.Show(ex.Message, AddinStrings.msgExcept, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Hand);
			}
		}

		//打开"帮助文档.pdf"文件
		void OpenHelp()
		{
			// GetTADdirFromRegistry returns the folder without a trailing separator, which is why
			// each file name starts with a backslash.
			string strTADdir = GetTADdirFromRegistry();
			string strHelpName;
			if(enVersion)
			{
				strHelpName = "\\TAD_en_Help.pdf";
			}
			else
			{
				strHelpName = "\\TAD_Help.pdf";
			}

			string strHelpPath = strTADdir + strHelpName;

			// The existence check runs before Process.Start, so a missing file gives a message
			// with the full path that was tried instead of a shell error.
			if(System.IO.File.Exists(strHelpPath))
			{
				System.Diagnostics.Process.Start(strHelpPath);
			}
			else
			{
				string msg;
				msg = AddinStrings.msgHelpDocNotFound + "\r\n" + strHelpPath;
				System.Windows.Forms.MessageBox.Show(msg, ThesesAssistDrawer.My.Resources.TadStrings.msgInfoWord, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Asterisk);
			}
		}

		/// <summary>
		/// Gallery index 0 to 4 picks a material image. Any other value, negative ones included,
		/// falls through to the gold image.
		/// </summary>
		System.Drawing.Bitmap sbTAD_GetImage()
		{
			if(mf == null)
			{
				System.Windows.Forms.MessageBox.Show("aaa");
			}

			// Example: DrawerMat 2 returns TAD_wood, and DrawerMat 7 falls to the default and
			// returns TAD_gold.
			switch (mf.DrawerMat)
			{
				case 0:	return Resource1.TAD;
				case 1: return Resource1.TAD_paint;
				case 2: return Resource1.TAD_wood;
				case 3: return Resource1.TAD_copper;
				case 4: return Resource1.TAD_silver;
				default: return Resource1.TAD_gold;
			}
		}

		//内置多功能函数，更改TAD按钮
		internal void ChangeDrawerMat(int idMat)
		{
			// The new index is stored on mf first, so the GetImage calls that the invalidations
			// trigger already see it.
			mf.DrawerMat = idMat;

			// Both the split button's button part and the split button itself are invalidated, so
			// Word fetches the material image again for the part that uses sbTAD__btn.
			ribbon.InvalidateControl("sbTAD__btn");
			ribbon.InvalidateControl("sbTAD");
		}

		//内置多功能函数
		void InitAddin()
		{
			try
			{
				// The roaming application-data folder of the current Windows user.
				string strRoamingUserWithoutVer = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData);
				// Path.Combine joins the roaming folder with a fixed two-level subfolder and a
				// fixed version folder, and that becomes MainForm's per-user data directory.
				string strRoamingUserDataDir = System.IO.Path.Combine(strRoamingUserWithoutVer, @"QuateVia\ThesesAssistDrawer", "6.9.1.0");

				string strTADdir = GetTADdirFromRegistry();

				// ribbon must already be set, since MainForm receives it here. Ribbon_Load stores
				// it before calling InitAddin.
				mf = new ThesesAssistDrawer.MainForm(strTADdir, strRoamingUserDataDir, false, app, ribbon);
			}
			catch (Exception ex)
			{
				MessageBox.Show(ex.Message);
			}
		}

		void ToggleEnabled4Ctrls()
		{
			// Invalidate refreshes every control, so Word asks RibbonControl_GetEnabled again for
			// each one and sees the new enableCtrls value.
			ribbon.Invalidate();
		}

		/// <summary>
		/// Start-up order matters. RegTryAddin decides ribbonUseAllowed, and PrepareAddin must
		/// finish before any control is enabled. enableCtrls is set before Invalidate so that
		/// Word's re-query of every getEnabled already sees true. When use is not allowed, nothing
		/// changes and the button can be pressed again.
		/// </summary>
		void StartAddin()
		{
			if(addinStarted)
			{
				string msg = AddinStrings.msgAddinAlreadyStarted;
				System.Windows.Forms.MessageBox.Show(msg, ThesesAssistDrawer.My.Resources.TadStrings.msgPromptWord, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Asterisk);
			}
			else
			{
				try
				{
					// RegTryAddin runs first and decides mf.ribbonUseAllowed. When use is refused,
					// none of the flags below change.
					mf.RegTryAddin();
					if(mf.ribbonUseAllowed)
					{
						// PrepareAddin completes before any control is enabled, so no action
						// callback can reach mf before it is ready.
						mf.PrepareAddin();

						enableCtrls = true;
						ToggleEnabled4Ctrls();

						// addinStarted gates the group dialogs and the setup, register and about
						// tips. Invalidating rbStartAddin makes GetVisible hide it from now on.
						addinStarted = true;
						ribbon.InvalidateControl("rbStartAddin");
					}
				}
				catch(Exception ex)
				{
					MessageBox.Show(ex.Message);
				}
			}
		}

		/// <summary>
		/// Drops the last backslash and everything after it. Example: "C:\a\b\c.dll" gives
		/// "C:\a\b". The path must contain at least one backslash, because with none LastIndexOf
		/// gives -1 and Substring throws.
		/// </summary>
		string GetParentPath(string path)
		{
			int pos = path.LastIndexOf("\\");
			return path.Substring(0, pos);
		}

		/// <summary>
		/// Finds the install folder from the add-in's own registration under the current user's
		/// Word add-in key. Each chained OpenSubKey returns null for a missing key, and the next
		/// call on that null throws, so the catch turns any missing link into "". The caller treats
		/// "" as "the add-in is no longer registered".
		/// </summary>
		string GetTADdirFromRegistry()
		{
			RegistryKey rk;
			try
			{
				// The key is opened read-only under HKEY_CURRENT_USER, where Word keeps per-user
				// COM add-in entries.
				rk = Registry.CurrentUser.OpenSubKey(@"Software\Microsoft\Office\Word\Addins\WordAddIn_TAD.Connect");
			}
			catch (Exception)
			{
				return "";
			}

			if (rk == null)
			{
				return "";
			}

			string strLocation = rk.GetValue("AddinUrl").ToString();
			// The key is closed right after the single read, because only this value is needed.
			rk.Close();
			if(strLocation.StartsWith("file:///"))
			{
				strLocation = strLocation.Substring(8);
			}
			// Forward slashes become backslashes, because GetParentPath searches only for
			// backslashes. The example becomes "C:\Prog\TAD\bin\Addin.dll".
			strLocation = strLocation.Replace("/", "\\");

			int i;
			// Two parent steps go from the assembly file to the folder above its own folder. In
			// the example, "C:\Prog\TAD\bin\Addin.dll" becomes "C:\Prog\TAD\bin" and then
			// "C:\Prog\TAD". The help PDFs and ThesesAssistDrawer.exe are looked up in that
			// folder.
			for(i = 0; i < 2; ++i)
			{
				strLocation = GetParentPath(strLocation);
			}

			return strLocation;
		}

		/// <summary>
		/// An empty install folder means the add-in's registry entry is gone, so the user is told
		/// instead of a launch being tried. The executable gets the argument "AddinWord".
		/// </summary>
		void StartTAD()
		{
			// The Process object is created before the path check. It is started only when the
			// executable exists.
			System.Diagnostics.Process processReg = new System.Diagnostics.Process();

			string path = GetTADdirFromRegistry();
			if(path == "")
			{
				string msg = AddinStrings.msgTadAlreadyUnhooked;
				System.Windows.Forms.MessageBox.Show(msg, ThesesAssistDrawer.My.Resources.TadStrings.msgExceptionWord, MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
			}
			else
			{
				// The same folder that OpenHelp uses, with the executable name appended. The full
				// path is shown in the message if the file is missing.
				string regPath = path + "\\ThesesAssistDrawer.exe";
				if(System.IO.File.Exists(regPath))
				{
					processReg.StartInfo.FileName = path + "\\ThesesAssistDrawer.exe";
					// With UseShellExecute false, FileName is started directly as an executable
					// rather than through a file association.
					processReg.StartInfo.UseShellExecute = false;
					processReg.StartInfo.WindowStyle = System.Diagnostics.ProcessWindowStyle.Hidden;
					processReg.StartInfo.Arguments = "AddinWord";
					// Start does not wait for the program, so the ribbon callback returns while
					// the program keeps running on its own.
					processReg.Start();
				}
				else
				{
					string msg = AddinStrings.msgTadFailed2Start + "\r\n" + AddinStrings.msgTadFailed2StartCause + "\r\n" + regPath;
					System.Windows.Forms.MessageBox.Show(msg, ThesesAssistDrawer.My.Resources.TadStrings.msgExceptionWord, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Asterisk);
				}
			}
		}

		#endregion

		#region IDTExtensibility2 Members

		/// <summary>
		/// Only keeps Word's Application object. The main form and ribbon state are built later, in
		/// Ribbon_Load, once the ribbon exists.
		/// </summary>
		public void OnConnection(object application, Extensibility.ext_ConnectMode connectMode, object addInInst, ref System.Array custom)
		{
			// The cast stores the Word object model in the static field that the form classes and
			// ShowFormGrpFig read.
			app = (Word.Application)application;
		}

		/// <summary>
		/// Word calls this on the thread that later runs the ribbon callbacks. Setting the UI
		/// culture here makes resource strings read by those callbacks come out in the chosen
		/// language. Both branches return the same ribbon XML.
		/// </summary>
		public string GetCustomUI(string ribbonID)
		{
			if(enVersion)
			{
				System.Threading.Thread.CurrentThread.CurrentUICulture = new CultureInfo("en-US");
				return Resource1.RibbonTAD;
			}
			else
			{
				System.Threading.Thread.CurrentThread.CurrentUICulture = new CultureInfo("zh-CN");
				return Resource1.RibbonTAD;
			}
		}

		//单图排版
		private string mnuMultiFigLayout_GetContent()
		{
			// The 2009/07 customUI namespace is what Word expects at the root of dynamic menu
			// content. Every id here must match a case in the callbacks below, and each callback
			// name must match a public method of this class, or the item gets no image, label or
			// action. In the verbatim string, a doubled quote is one quote in the XML.
			string content = @"<menu xmlns=""http://schemas.microsoft.com/office/2009/07/customui"">";
			// Six buttons, with a separator after the two caption items. Each has getEnabled,
			// which RibbonControl_GetEnabled answers from the matching mf flag: bShareFigCap,
			// bSeparateFigCap, bSameHeight, bSameWidth, bSameSize or bSameScale.
			content += @"<button id=""rbShareFigCap"" screentip=""共享题注..."" getSupertip=""RibbonControl_GetSupertip"" getLabel=""RibbonControl_GetLabel"" onAction=""RibbonButton_OnAction"" getImage=""RibbonControl_GetImage"" getEnabled=""RibbonControl_GetEnabled"" /><button id=""rbSeparateFigCap"" screentip=""分别题注..."" getSupertip=""RibbonControl_GetSupertip"" getLabel=""RibbonControl_GetLabel"" onAction=""RibbonButton_OnAction"" getImage=""RibbonControl_GetImage"" getEnabled=""RibbonControl_GetEnabled"" /><menuSeparator id=""Separator7"" /><button id=""rbSameHeight"" screentip=""统一高度"" getSupertip=""RibbonControl_GetSupertip"" getLabel=""RibbonControl_GetLabel"" onAction=""RibbonButton_OnAction"" getImage=""RibbonControl_GetImage"" getEnabled=""RibbonControl_GetEnabled"" /><button id=""rbSameWidth"" screentip=""统一宽度"" getSupertip=""RibbonControl_GetSupertip"" getLabel=""RibbonControl_GetLabel"" onAction=""RibbonButton_OnAction"" getImage=""RibbonControl_GetImage"" getEnabled=""RibbonControl_GetEnabled"" /><button id=""rbSameSize"" screentip=""统一大小"" getSupertip=""RibbonControl_GetSupertip"" getLabel=""RibbonControl_GetLabel"" onAction=""RibbonButton_OnAction"" getImage=""RibbonControl_GetImage"" getEnabled=""RibbonControl_GetEnabled"" /><button id=""rbSameScale"" screentip=""统一比例"" getSupertip=""RibbonControl_GetSupertip"" getLabel=""RibbonControl_GetLabel"" onAction=""RibbonButton_OnAction"" getImage=""RibbonControl_GetImage"" getEnabled=""RibbonControl_GetEnabled"" />";
			content += @"</menu>";

			return content;
		}

		//上下框线
		private string mnuTopBotLines_GetContent()
		{
			string content = @"<menu xmlns=""http://schemas.microsoft.com/office/2009/07/customui"">";
			// Neither button has getEnabled, so both stay enabled. Their labels and images come
			// from mf.isParaTopLined and mf.isParaBottomLined when Word asks.
			content += @"<button id=""rbTopLine"" getLabel=""RibbonControl_GetLabel"" getSupertip=""RibbonControl_GetSupertip"" onAction=""RibbonButton_OnAction"" getImage=""RibbonControl_GetImage"" /><button id=""rbBottomLine"" getLabel=""RibbonControl_GetLabel"" getSupertip=""RibbonControl_GetSupertip"" onAction=""RibbonButton_OnAction"" getImage=""RibbonControl_GetImage"" />";
			content += @"</menu>";

			return content;
		}

		//交叉引用
		private string mnuConsec_GetContent()
		{
			string content = @"<menu xmlns=""http://schemas.microsoft.com/office/2009/07/customui"">";
			// The three buttons name getEnabled, but RibbonControl_GetEnabled has no case for
			// their ids. After start they take its default and are enabled.
			content += @"<button id=""rbConsecBookmark"" screentip=""连续引用 标记"" getLabel=""RibbonControl_GetLabel"" getSupertip=""RibbonControl_GetSupertip"" onAction=""RibbonButton_OnAction"" getImage=""RibbonControl_GetImage"" getEnabled=""RibbonControl_GetEnabled"" /><button id=""rbConsecUpdate"" screentip=""连续引用 更新"" getLabel=""RibbonControl_GetLabel"" getSupertip=""RibbonControl_GetSupertip"" onAction=""RibbonButton_OnAction"" getImage=""RibbonControl_GetImage"" getEnabled=""RibbonControl_GetEnabled"" /><button id=""rbConsecToggleMerge"" screentip=""连续引用 合并/分离"" getLabel=""RibbonControl_GetLabel"" getSupertip=""RibbonControl_GetSupertip"" onAction=""RibbonButton_OnAction"" getImage=""RibbonControl_GetImage"" getEnabled=""RibbonControl_GetEnabled"" />";
			content += @"</menu>";

			return content;
		}

		//域 插入
		private string mnuFieldsInsert_GetContent()
		{
			string content = @"<menu xmlns=""http://schemas.microsoft.com/office/2009/07/customui"">";
			// "&amp;" is the XML escape for "&", which in a label marks the next letter as the
			// keyboard accelerator, e.g. "(&amp;A)" gives Alt-style key A.
			content += @"<button id=""rbHeaderHeading1"" screentip=""页眉 一级正文标题"" label=""页眉 一级正文标题 (&amp;A)"" getSupertip=""RibbonControl_GetSupertip"" onAction=""RibbonButton_OnAction"" getImage=""RibbonControl_GetImage"" getEnabled=""RibbonControl_GetEnabled"" /><button id=""rbAppendixHead1"" screentip=""页眉 一级附录标题"" label=""页眉 一级附录标题 (&amp;S)"" getSupertip=""RibbonControl_GetSupertip"" onAction=""RibbonButton_OnAction"" getImage=""RibbonControl_GetImage"" getEnabled=""RibbonControl_GetEnabled"" /><button id=""rbHeadingSwitch"" screentip=""页眉 一二级正文标题切换"" label=""页眉 一二级正文标题切换 (&amp;D)"" getSupertip=""RibbonControl_GetSupertip"" onAction=""RibbonButton_OnAction"" getImage=""RibbonControl_GetImage"" getEnabled=""RibbonControl_GetEnabled"" /><button id=""rbAppendixHeadSwitch"" screentip=""页眉 一二级附录标题切换"" label=""页眉 一二级附录标题切换 (&amp;F)"" getSupertip=""RibbonControl_GetSupertip"" onAction=""RibbonButton_OnAction"" getImage=""RibbonControl_GetImage"" getEnabled=""RibbonControl_GetEnabled"" /><button id=""rbFooterPageNum"" screentip=""页脚 页码"" supertip=""激活页脚后，以域的方式插入页码。"" label=""页脚 页码 (&amp;R)"" onAction=""RibbonButton_OnAction"" getImage=""RibbonControl_GetImage"" getEnabled=""RibbonControl_GetEnabled"" /><button id=""rbFooterPageTotal"" screentip=""页脚 总页数"" supertip=""激活页脚后，以域的方式插入总页数。"" label=""页脚 总页数 (&amp;E)"" onAction=""RibbonButton_OnAction"" getImage=""RibbonControl_GetImage"" getEnabled=""RibbonControl_GetEnabled"" /><menuSeparator id=""Separator8"" /><button id=""rbFieldsHeading"" screentip=""正文标题 SEQ"" label=""正文标题 SEQ (&amp;W)"" getSupertip=""RibbonControl_GetSupertip"" onAction=""RibbonButton_OnAction"" getEnabled=""RibbonControl_GetEnabled"" /><button id=""rbFieldsAppendixHead"" screentip=""附录标题 SEQ"" label=""附录标题 SEQ (&amp;Q)"" getSupertip=""RibbonControl_GetSupertip"" onAction=""RibbonButton_OnAction"" getEnabled=""RibbonControl_GetEnabled"" />";
			content += @"</menu>";

			return content;
		}

		//书签管理
		private string mnuBmManagement_GetContent()
		{
			string content = @"<menu xmlns=""http://schemas.microsoft.com/office/2009/07/customui"">";
			// The first two items follow bBmShowList and bBmAdd, and the last three follow the
			// shared insert flags, all set by UpdateTipsBmManagement before this XML is returned.
			content += @"<button id=""rbBmShowList"" screentip=""查看书签..."" label=""查看书签... (&amp;F)"" getSupertip=""RibbonControl_GetSupertip"" onAction=""RibbonButton_OnAction"" getImage=""RibbonControl_GetImage"" getEnabled=""RibbonControl_GetEnabled"" /><button id=""rbBmAdd"" screentip=""添加书签..."" label=""添加书签... (&amp;A)"" getSupertip=""RibbonControl_GetSupertip"" onAction=""RibbonButton_OnAction"" getImage=""RibbonControl_GetImage"" getEnabled=""RibbonControl_GetEnabled"" /><menuSeparator id=""Separator9"" /><button id=""rbBmInsert"" screentip=""插入书签"" label=""插入书签 (&amp;S)"" getSupertip=""RibbonControl_GetSupertip"" onAction=""RibbonButton_OnAction"" getImage=""RibbonControl_GetImage"" getEnabled=""RibbonControl_GetEnabled"" /><button id=""rbBmInsertBatch"" screentip=""插入书签 [批量]"" label=""插入书签 [批量] (&amp;D)"" getSupertip=""RibbonControl_GetSupertip"" onAction=""RibbonButton_OnAction"" getImage=""RibbonControl_GetImage"" getEnabled=""RibbonControl_GetEnabled"" /><button id=""rbBmInsertBatchOtherRow"" screentip=""插入书签 [批量 隔行]"" label=""插入书签 [批量 隔行] (&amp;R)"" getSupertip=""RibbonControl_GetSupertip"" onAction=""RibbonButton_OnAction"" getImage=""RibbonControl_GetImage"" getEnabled=""RibbonControl_GetEnabled"" />";
			content += @"</menu>";

			return content;
		}

		//格式设置
		private string mnuFormat_GetContent()
		{
			string content = @"<menu xmlns=""http://schemas.microsoft.com/office/2009/07/customui"">";
			// The three update items have no getEnabled. Only the two regulate items are tied to
			// bRegulateLayouts and bRegUpdLayouts.
			content += @"<button id=""rbUpdateTocFormat"" screentip=""更新目录格式"" label=""更新目录格式 (&amp;T)"" getSupertip=""RibbonControl_GetSupertip"" onAction=""RibbonButton_OnAction"" getImage=""RibbonControl_GetImage"" /><button id=""rbUpdateCaptionFormat"" screentip=""更新题注格式"" label=""更新题注格式 (&amp;F)"" getSupertip=""RibbonControl_GetSupertip"" onAction=""RibbonButton_OnAction"" getImage=""RibbonControl_GetImage"" /><button id=""rbUpdateLayouts"" screentip=""更新格式"" label=""更新格式 (&amp;A)"" getSupertip=""RibbonControl_GetSupertip"" onAction=""RibbonButton_OnAction"" getImage=""RibbonControl_GetImage"" /><menuSeparator id=""Separator11"" /><button id=""rbRegulateLayouts"" screentip=""规范格式"" label=""规范格式 (&amp;S)"" getSupertip=""RibbonControl_GetSupertip"" onAction=""RibbonButton_OnAction"" getImage=""RibbonControl_GetImage"" getEnabled=""RibbonControl_GetEnabled"" /><button id=""rbRegUpdLayouts"" screentip=""更新并规范格式"" label=""更新并规范格式 (&amp;D)"" getSupertip=""RibbonControl_GetSupertip"" onAction=""RibbonButton_OnAction"" getImage=""RibbonControl_GetImage"" getEnabled=""RibbonControl_GetEnabled"" />";
			content += @"</menu>";

			return content;
		}

		//章节编号风格
		private string mnuChapNumStyle_GetContent()
		{
			string content = @"<menu xmlns=""http://schemas.microsoft.com/office/2009/07/customui"">";
			// rbCircledNum is the only item here with getEnabled, answered from bCircledNumIns.
			// The three insert buttons get their labels from RibbonControl_GetLabel.
			content += @"<button id=""rbChapNumStyleChinese"" screentip=""中文数字"" label=""中文数字 (&amp;A)"" getSupertip=""RibbonControl_GetSupertip"" onAction=""RibbonButton_OnAction"" getImage=""RibbonControl_GetImage"" /><button id=""rbChapNumStyleArabic"" screentip=""阿拉伯数字"" label=""阿拉伯数字 (&amp;S)"" getSupertip=""RibbonControl_GetSupertip"" onAction=""RibbonButton_OnAction"" getImage=""RibbonControl_GetImage"" /><menuSeparator id=""Separator4"" /><button id=""rbChapNumStartAtOne"" screentip=""重新编号"" label=""重新编号 (&amp;D)"" getSupertip=""RibbonControl_GetSupertip"" onAction=""RibbonButton_OnAction"" getImage=""RibbonControl_GetImage"" /><button id=""rbChapNumContiPrev"" screentip=""继续编号"" label=""继续编号 (&amp;F)"" getSupertip=""RibbonControl_GetSupertip"" onAction=""RibbonButton_OnAction"" getImage=""RibbonControl_GetImage"" /><menuSeparator id=""Separator13"" /><button id=""rbConvertAutoNum2Text"" screentip=""转为文本"" label=""转为文本 (&amp;R)"" getSupertip=""RibbonControl_GetSupertip"" onAction=""RibbonButton_OnAction"" getImage=""RibbonControl_GetImage"" /><button id=""rbSelectTextNum"" screentip=""选择编号"" label=""选择编号 (&amp;E)"" getSupertip=""RibbonControl_GetSupertip"" onAction=""RibbonButton_OnAction"" getImage=""RibbonControl_GetImage"" /><button id=""rbSelectTextNumPara"" screentip=""选择段落"" label=""选择段落 (&amp;W)"" getSupertip=""RibbonControl_GetSupertip"" onAction=""RibbonButton_OnAction"" getImage=""RibbonControl_GetImage"" /><button id=""rbClearTextNum"" screentip=""清理编号"" label=""清理编号 (&amp;Q)"" getSupertip=""RibbonControl_GetSupertip"" onAction=""RibbonButton_OnAction"" getImage=""RibbonControl_GetImage"" /><menuSeparator id=""Separator15"" /><button id=""rbInsertCircledNum"" screentip=""插入编号"" label=""插入编号 (&amp;V)"" getSupertip=""RibbonControl_GetSupertip"" onAction=""RibbonButton_OnAction"" getImage=""RibbonControl_GetImage"" /><button id=""rbInsertFootnote2"" screentip=""插入脚注"" label=""插入脚注 (&amp;Z)"" getSupertip=""RibbonControl_GetSupertip"" onAction=""RibbonButton_OnAction"" getImage=""RibbonControl_GetImage"" /><button id=""rbInsertEndnote2"" screentip=""插入尾注"" label=""插入尾注 (&amp;X)"" getSupertip=""RibbonControl_GetSupertip"" onAction=""RibbonButton_OnAction"" getImage=""RibbonControl_GetImage"" /><button id=""rbCircledNum"" screentip=""带圈编号..."" label=""带圈编号... (&amp;C)"" getSupertip=""RibbonControl_GetSupertip"" onAction=""RibbonButton_OnAction"" getImage=""RibbonControl_GetImage"" getEnabled=""RibbonControl_GetEnabled"" />";
			content += @"</menu>";

			return content;
		}

		/// <summary>
		/// Word asks for a dynamic menu's XML each time the menu opens, and only after the control
		/// was invalidated. The pre-check refreshes the flags in mf first, and the tip update
		/// copies them into this class. Only then is the XML returned, so the getEnabled and
		/// getSupertip calls for the new items see fresh state.
		/// </summary>
		public string DynamicMenu_GetContent(Office.IRibbonControl dm)
		{
			// Stays empty for an id with no case, and that empty string is returned as the menu
			// content.
			string withinSection = "";

			switch(dm.Id)
			{
				case "mnuMultiFigLayout":
					// The pre-check updates mf's flags for the six multi-figure items. No tip
					// update is needed, since their supertips are fixed resource strings.
					mf.AddinPreCheck4mnuMultiFigLayout2();
					ribbon.InvalidateControl("mnuMultiFigLayout");    //为了应对检测过程中时序问题造成按钮状态没及时刷新
					withinSection = mnuMultiFigLayout_GetContent();

					break;

				case "mnuConsec":
					// Refreshes mf's state before the XML is built, so the merge button's label,
					// tip and image, which read mf.bConsecUnmerge2, are current.
					mf.AddinPreCheck4mnuConsec2();
					ribbon.InvalidateControl("mnuConsec");   //为了应对检测过程中时序问题造成按钮状态没及时刷新
					withinSection = mnuConsec_GetContent();

					break;

				case "mnuFieldsInsert":
					mf.AddinPreCheck4mnuFieldsInsert2();
					// Must follow the pre-check, because UpdateTipsFieldsInsert reads
					// mf.isBmOfTadHea and the heading text that it sets.
					UpdateTipsFieldsInsert();
					ribbon.InvalidateControl("mnuFieldsInsert");   //为了应对检测过程中时序问题造成按钮状态没及时刷新
					withinSection = mnuFieldsInsert_GetContent();

					break;

				case "mnuBmManagement":
					// The bookmark insert buttons are enabled only when mf reports a list, and
					// their tips include the current list entry.
					mf.AddinPreCheck4mnuBmManagement2();
					UpdateTipsBmManagement();
					ribbon.InvalidateControl("mnuBmManagement");
					withinSection = mnuBmManagement_GetContent();

					break;

				case "mnuFormat":
					mf.AddinPreCheck4mnuFormat2();
					// Runs after the pre-check so that bUnreged and bDocScientific on mf are
					// current when the format tips are rebuilt.
					UpdateTipsFormat();
					ribbon.InvalidateControl("mnuFormat");
					withinSection = mnuFormat_GetContent();

					break;

				case "mnuTopBotLines":
					// No tip update follows. The line buttons read mf.isParaTopLined and
					// mf.isParaBottomLined directly in the label and image callbacks.
					mf.AddinPreCheck4mnuTopBotLines2();
					ribbon.InvalidateControl("mnuTopBotLines");
					withinSection = mnuTopBotLines_GetContent();

					break;

				case "mnuChapNumStyle":
					mf.AddinPreCheck4mnuChapNumStyle2();
					// Copies mf.bCircledNumIns into bCircledNumIns and its tip before the menu
					// items are queried.
					UpdateTipsChapNumStyle();
					ribbon.InvalidateControl("mnuChapNumStyle");
					withinSection = mnuChapNumStyle_GetContent();

					break;

				// An unknown menu id gets an empty string and no pre-check runs.
				default:
					break;
			}

			return withinSection;
		}

		#endregion

		#region RibbonControls Callbacks

		/// <summary>
		/// Returns null for any id without a case, so this callback supplies no image for those
		/// controls.
		/// </summary>
		public System.Drawing.Bitmap RibbonControl_GetImage(Office.IRibbonControl rc)
		{
			switch(rc.Id)
			{
				// The only image chosen from a setting: the drawer material index on mf, through
				// sbTAD_GetImage.
				case "sbTAD__btn":	return sbTAD_GetImage();
				case "rbSetup": return Resource1.z_set_up;
				case "rbTAD": return Resource1.z_main_func;
				case "rbStartAddin": return Resource1.Exit_32;
				case "sbCreateTemplate__btn": return Resource1.Create;
				case "rbOpenTemplate": return Resource1.z_open_folder;
				case "rbSaveTemplate": return Resource1.z_save;
				case "rbTemplates": return Resource1.z_templates;
				case "sbInsertTOC__btn": return Resource1.ContentsInsertTOC;
				case "rbInsertLOF": return Resource1.ContentsInsertTOC;
				case "rbInsertLOT": return Resource1.ContentsInsertTOC;
				case "rbLockRange": return Resource1.ContentsLockRange;
				case "rbUnlockRange": return Resource1.ContentsUnlockRange;
				case "rbShowRange": return Resource1.ContentsShowRange;
				case "sbNavSelect__btn":
					{
						// The image is recomputed from mf.NavSelectOn on each query, so it stays
						// right after a state change made elsewhere.
						imgNavSel = (mf.NavSelectOn)? Resource1.NavSelect : Resource1.NavSelectOff;
						return imgNavSel;
					}
				case "rbSelectChapSec": return Resource1.SelectChapSec;
				case "rbCopyChapSecDownward": return Resource1.CopyChapSecDownward;
				case "rbCopyChapSecUpward": return Resource1.CopyChapSecUpward;
				case "sbHeadingLvlN__btn": return Resource1.HeadingNumLvlN;
				case "rbHeadingNumLvl1": return Resource1.HeadingNumLvl1;
				case "rbHeadingNumLvl2": return Resource1.HeadingNumLvl2;
				case "rbHeadingNumLvl3": return Resource1.HeadingNumLvl3;
				case "rbHeadingNumLvl4": return Resource1.HeadingNumLvl4;
				case "rbHeadingNumLvl5": return Resource1.HeadingNumLvl5;
				case "rbHeadingNumLvl6": return Resource1.HeadingNumLvl6;
				case "rbHeadingNumLvl7": return Resource1.HeadingNumLvl7;
				case "rbHeadingNumLvl8": return Resource1.HeadingNumLvl8;
				case "rbHeadingNumLvl9": return Resource1.HeadingNumLvl9;
				// The chapter-number menu reuses the level-1 heading image.
				case "mnuChapNumStyle": return Resource1.HeadingNumLvl1;
				case "rbChapNumStyleChinese": return Resource1.HeadingNumStyleChinese;
				case "rbChapNumStyleArabic": return Resource1.HeadingNumStyleArabic;
				case "rbChapNumStartAtOne": return Resource1.RestartAtOne;
				case "rbChapNumContiPrev": return Resource1.ContinueToNumber;
				case "rbConvertAutoNum2Text": return Resource1.Para_Convert2Normal;
				case "rbSelectTextNum": return Resource1.Para_SelectNum;
				case "rbSelectTextNumPara": return Resource1.Para_SelectNumPara;
				case "rbClearTextNum": return Resource1.Para_ClearNum;
				case "rbInsertCircledNum": return Resource1.Para_CircledNum;
				case "rbInsertFootnote2": return Resource1.InsertFootNote_16;
				case "rbInsertEndnote2": return Resource1.InsertFootNote_16;
				case "rbCircledNum": return Resource1.Para_CircledNum;
				case "sbToggleIndent__btn": return Resource1.Para_Indent;
				case "rbConvert2Normal": return Resource1.Para_Convert2Normal;
				case "rbSelectPara": return Resource1.Para_SelectPara;
				case "rbSelectParaAndSign": return Resource1.Para_SelectParaAndSign;
				case "rbSelectParaSimilarStyle": return Resource1.Para_SelectParaSimilarStyle;
				case "rbCopyPara": return Resource1.Para_CopyPara;
				case "rbCopyParaAndSign": return Resource1.Para_CopyParaAndSign;
				case "sbParaClear__btn": return Resource1.Para_ClearPara;
				case "rbParaPasteAndClear": return Resource1.Para_PasteAndClear;
				case "rbInsertParaSign4Replace": return Resource1.Para_InsertParaSign4Replace;
				case "rbDelSpaces": return Resource1.Para_DelSpaces;
				case "rbDelConsecSpaces": return Resource1.Para_DelConsecSpaces;
				case "rbDelEmptyParas": return Resource1.Para_DelEmptyParas;
				case "rbDelConsecEmptyParas": return Resource1.Para_DelConsecEmptyParas;
				case "mnuTopBotLines": return Resource1.Para_TopBotLines;
				// Top and bottom line images, and their labels, offer removing a line when the
				// paragraph already has one. The flags are refreshed by the menu's pre-check.
				case "rbTopLine": return mf.isParaTopLined ? Resource1.Para_TopLineDel : Resource1.Para_TopLine;
				case "rbBottomLine": return mf.isParaBottomLined ? Resource1.Para_BottomLineDel : Resource1.Para_BottomLine;
				// Returns the cached field. The aspect-lock toggle and GetPressed keep it in step
				// with mf.LockAspectOn.
				case "sbLockAspect__btn": return imgLockAspect;
				case "rbAdjustHeight": return Resource1.Fig_AdjustHeight;
				case "rbAdjustWidth": return Resource1.Fig_AdjustWidth;
				case "rbAdjustSize": return Resource1.Fig_AdjustSize;
				case "rbPasteAndAdjust": return Resource1.Fig_PasteAndAdjust;
				case "rbImportFigSize": return Resource1.Fig_ImportSize;
				case "mnuMultiFigLayout": return Resource1.z_multi_fig_layout;
				case "rbShareFigCap": return Resource1.z_multi_fig_layout_share_cap;
				case "rbSeparateFigCap": return Resource1.z_multi_fig_layout_separate_cap;
				case "rbSameHeight": return Resource1.Fig_SameHeight;
				case "rbSameWidth": return Resource1.Fig_SameWidth;
				case "rbSameSize": return Resource1.Fig_SameSize;
				case "rbSameScale": return Resource1.Fig_SameScale;
				// Cached fields rebuilt by UpdateSbShowFigBorder and the table-switch update
				// methods, so these ids show whatever those methods last set.
				case "sbShowFigBorder__btn": return imgShowFigBorder;
				case "rbSelectAllFigs": return Resource1.Fig_SelectAllFig;
				case "sbThreeLineTab__btn": return Resource1.Tab_ThreeLineTable;
				case "rbConvert2ThreeLine": return Resource1.Tab_Convert2ThreeLine;
				case "sbTblSwitch1__btn": return imgTblSwitch1;
				case "rbTblSwitch2": return imgTblSwitch2;
				case "rbTblSwitch3": return imgTblSwitch3;
				case "sbPasteData__btn": return Resource1.Tab_PasteData;
				case "rbSelectAllTabs": return Resource1.Tab_SelectAllTabs;
				case "rbTabCapConti": return Resource1.Tab_TabCapConti;
				case "sbReturnRefCRLoc__btn": return Resource1.Refs_ReturnRefCRLoc;
				case "rbSelectAllRefs": return Resource1.Refs_SelectAll;
				case "rbDelRef": return Resource1.Refs_DelRefs;
				case "rbSortRefs": return Resource1.Refs_SortRefs;
				case "rbSameRefAddSuffix": return Resource1.Refs_SameRefAddSuffix;
				case "rbSameRefDelSuffix": return Resource1.Refs_SameRefDelSuffix;
				case "rbSameRefsMerge": return Resource1.Refs_SameRefMerge;
				case "rbSameRefsMergeNoDel": return Resource1.Refs_SameRefMergeNoDel;
				case "mnuConsec": return Resource1.Refs_Consec;
				case "rbConsecBookmark": return Resource1.Refs_ConsecBookmark;
				case "rbConsecUpdate": return Resource1.Refs_ConsecUpdate;
				// Image, label and tip all follow mf.bConsecUnmerge2, so all three offer the same
				// merge or unmerge action.
				case "rbConsecToggleMerge": return mf.bConsecUnmerge2 ? Resource1.Refs_ConsecMerge : Resource1.Refs_ConsecUnMerge;
				case "mnuRefFormat": return Resource1.Refs_RefTypeLbl;
				case "mnuRefFormatSimple": return Resource1.Refs_RefFormatSimple;
				case "mnuRefFormatComplex": return Resource1.Refs_RefFormatComplex;
				case "mnuRefTypeLbls": return Resource1.Refs_RefTypeLbl;
				case "mnuMediaTypeLbl": return Resource1.Refs_MediaTypeLbl;
				case "mnuFieldsAction":	return Resource1.Fields_Action;
				case "rbFieldsUpdate": return Resource1.Fields_Update;
				case "rbFieldsLock": return Resource1.Fields_Lock;
				case "rbFieldsUnlock": return Resource1.Fields_Unlock;
				case "rbFieldsUnlink": return Resource1.Fields_Convert2Text;
				// Cached image set by UpdateRbFieldsShowCode after each toggle, starting with
				// Fields_ShowCode from InitVars.
				case "rbFieldsShowCode": return imgFieldsShowCode;
				case "mnuFieldsInsert":	return Resource1.Fields_Insert;
				case "rbHeaderHeading1": return Resource1.Header_Heading1;
				case "rbAppendixHead1": return Resource1.Header_AppendixHead1;
				case "rbHeadingSwitch": return Resource1.Header_HeadingSwitch;
				case "rbAppendixHeadSwitch":return Resource1.Header_AppendixHeadSwitch;
				case "rbFooterPageNum": return Resource1.Footer_PageNum;
				case "rbFooterPageTotal": return Resource1.Footer_PageTotal;
				case "mnuPageOrientation": return Resource1.PageOrientation;
				case "rbPagePortrait": return Resource1.PagePortrait;
				case "rbPageLandscape": return Resource1.PageLandscape;
				case "mnuBmManagement": return Resource1.BM_Management;
				case "rbBmShowList": return Resource1.BM_ShowList;
				case "rbBmAdd": return Resource1.BM_Add;
				case "mnuFormat": return Resource1.Format;
				case "rbUpdateTocFormat": return Resource1.Format_TocUpdate;
				case "rbUpdateCaptionFormat": return Resource1.Format_CapUpdate;
				case "rbUpdateLayouts":	return Resource1.Format_Update;
				case "rbRegulateLayouts": return Resource1.Format_Regulate;
				case "rbRegUpdLayouts": return Resource1.Format_UpdReg;
				case "mnuStyle": return Resource1.Style;
				case "rbAddStyle": return Resource1.Style_Add;
				case "rbDeleteStyle": return Resource1.Style_Delete;
				case "rbClearStyle": return Resource1.Style_Clear;
				case "sbQuickCap__btn": return Resource1.z_quick_cap_32;
				case "rbFigCap": return Resource1.FigCap;
				case "rbTabCap": return Resource1.TabCap;
				case "rbEquCap": return Resource1.EquCap;
				case "sbRecInsRef__btn": return Resource1.z_RecInsRef_word32;
				case "rbReturnLocB4Jump": return Resource1.ReturnRef;
				case "rbRecordRef": return Resource1.z_RecRef_word16;
				case "rbInsertRef": return Resource1.z_InsRef_word16;
				case "sbRecInsRng__btn": return Resource1.z_SelInsRng_16;
				case "rbRecordLoc": return Resource1.RecordLoc;
				case "rbReturnLoc": return Resource1.ReturnLoc;
				case "sbNoteJump__btn": return Resource1.Notes_NoteJump;
				case "rbInsertFootNote": return Resource1.InsertFootNote_16;
				case "rbDelNote": return Resource1.DelFootNote_16;
				case "sbEditRefs__btn": return Resource1.EditRefs_16;
				case "rbEditRefsNoNew": return Resource1.EditRefsNoNew_16;
				// The restore image depends on whether the last edit used the no-new-entry mode.
				case "rbEditRefsRestore": return mf.bEditRefsNoNew? Resource1.EditRefsNoNewCancel_16 : Resource1.EditRefsCancel_16;
				case "rbEditRefsEndNote": return Resource1.EditRefsEndNote_16;
				case "sbWildcardSearch__btn": return Resource1.WildcardSearch;
				case "rbInsertCheckBox": return Resource1.z_CheckBox_16;
				case "mnuThesesCheckModify": return Resource1.z_ccgc;
				case "rbThesesCheck": return Resource1.z_cha_chong;
				case "rbThesesModify": return Resource1.z_gai_chong;
				case "mnuSelected":	return Resource1.Selected;
				case "rbAIChat": return Resource1.Selected_ChatAI;
				case "rbAIGenerate": return Resource1.Selected_XiaoWeiAI;
				case "rbIntroPWS": return Resource1.pws_icon_32;
				case "rbIntroTMK": return Resource1.tmk_32;
				default:
					break;
			}

			return null;
		}

		/// <summary>
		/// While enableCtrls is false, every control using this callback is disabled. After start,
		/// ids not listed are always enabled. The listed ones follow flags that a menu's pre-check
		/// or tip update refreshes each time the menu opens.
		/// </summary>
		public bool RibbonControl_GetEnabled(Office.IRibbonControl rc)
		{
			if(enableCtrls)
			{
				switch (rc.Id)
				{
					case "rbShareFigCap":
						// Read from mf at query time. The multi-figure pre-check runs before the
						// menu XML is returned, so these values come from the same menu opening.
						return mf.bShareFigCap;

					case "rbSeparateFigCap":
						return mf.bSeparateFigCap;

					case "rbSameHeight":
						return mf.bSameHeight;

					case "rbSameWidth":
						return mf.bSameWidth;

					case "rbSameSize":
						return mf.bSameSize;

					case "rbSameScale":
						return mf.bSameScale;

					case "rbCircledNum":
						// The copy made by UpdateTipsChapNumStyle, not mf.bCircledNumIns directly.
						return bCircledNumIns;

					case "rbHeadingSwitch":
						// Returns the value of mf.isBmOfTadHea. The matching tip is chosen from
						// the same flag in UpdateTipsFieldsInsert.
						if(mf.isBmOfTadHea)
						{
							return true;
						}
						else
						{
							return false;
						}

					case "rbAppendixHeadSwitch":
						if(mf.isBmOfTadHea)
						{
							return true;
						}
						else
						{
							return false;
						}

					// Enabled only while mf reports a heading paragraph selected. The appendix
					// case below uses its own flag.
					case "rbFieldsHeading":
						if(mf.isHeadParaSelected)
						{
							return true;
						}
						else
						{
							return false;
						}

					case "rbFieldsAppendixHead":
						if(mf.isAppendixHeadParaSelected)
						{
							return true;
						}
						else
						{
							return false;
						}

					case "rbBmShowList":
						return bBmShowList;

					case "rbBmAdd":
						return bBmAdd;

					case "rbBmInsert":
						// The three insert entries share one source, mf.bBmList, through
						// UpdateTipsBmManagement, so they are enabled or disabled together.
						return bBmInsert;

					case "rbBmInsertBatch":
						return bBmInsertBatch;

					case "rbBmInsertBatchOtherRow":
						return bBmInsertBatchOtherRow;

					case "rbRegulateLayouts":
						// These fields start false and are set from registration state by
						// UpdateTipsFormat.
						return bRegulateLayouts;

					case "rbRegUpdLayouts":
						return bRegUpdLayouts;

					default:
						// Controls that have getEnabled but no case here are enabled once the
						// add-in has started.
						return true;
				}
			}

			// Reached only while enableCtrls is false, so before start every control that uses
			// this callback is disabled.
			return false;
		}

		/// <summary>
		/// Only the listed controls get a dynamic screentip. Others return "" and keep the
		/// screentip from the ribbon XML. The navigation title is rebuilt from mf on each query.
		/// </summary>
		public string RibbonControl_GetScreentip(Office.IRibbonControl rc)
		{
			switch (rc.Id)
			{
				case "sbNavSelect__btn":
					// The title is rebuilt from mf.NavSelectOn here rather than read from the
					// cache, so it matches a state change made outside the ribbon.
					this.tipTitleNavSel = (this.mf.NavSelectOn)? ThesesAssistDrawer.My.Resources.TadStrings.sttNavSelectOff : ThesesAssistDrawer.My.Resources.TadStrings.sttNavSelectOn;
					return this.tipTitleNavSel;
				case "sbHeadingLvlN__btn": return this.tipTitleHeadingLvlN;
				case "sbLockAspect__btn": return this.tipTitleLockAspect;
				// Cached titles. The table-switch titles carry the on or off verb set by
				// UpdateSbTblSwitch1 or GetPressed.
				case "sbTblSwitch1__btn": return this.tipTitleTblSwitch1;
				case "rbTblSwitch2": return this.tipTitleTblSwitch2;
				case "rbTblSwitch3": return this.tipTitleTblSwitch3;
				case "sbRecInsRef__btn": return this.tipTitleRecInsRef;
				case "sbRecInsRng__btn": return this.tipTitleRecInsRng;
			default:
				break;
			}

			return "";
		}

		/// <summary>
		/// Ids not listed return "" and show no supertip.
		/// </summary>
		public string RibbonControl_GetSupertip(Office.IRibbonControl rc)
		{
			switch (rc.Id)
			{
				// Before start, these tips add the "enabled after the add-in starts" note.
				case "rbSetup":
					// The tip depends on addinStarted, which changes only in StartAddin.
					if(addinStarted)
					{
						return ThesesAssistDrawer.My.Resources.TadStrings.ttt4rbSetup;
					}
					else
					{
						return ThesesAssistDrawer.My.Resources.TadStrings.ttt4rbSetup + "\r\n\r\n" + ThesesAssistDrawer.My.Resources.TadStrings.tttEnabledAfterAddinStarted;
					}

				case "rbReg":
					if(addinStarted)
					{
						return ThesesAssistDrawer.My.Resources.TadStrings.ttt4rbReg;
					}
					else
					{
						return ThesesAssistDrawer.My.Resources.TadStrings.ttt4rbReg + "\r\n\r\n" + ThesesAssistDrawer.My.Resources.TadStrings.tttEnabledAfterAddinStarted;
					}

				case "rbAbout":
					if(addinStarted)
					{
						return ThesesAssistDrawer.My.Resources.TadStrings.ttt4rbAbout;
					}
					else
					{
						return ThesesAssistDrawer.My.Resources.TadStrings.ttt4rbAbout + "\r\n\r\n" + ThesesAssistDrawer.My.Resources.TadStrings.tttEnabledAfterAddinStarted;
					}

				case "sbCreateTemplate__btn": return ThesesAssistDrawer.My.Resources.TadStrings.ttt4CreateTemplateWord;
				case "rbTemplates": return ThesesAssistDrawer.My.Resources.TadStrings.ttt4Templates;
				case "sbInsertTOC__btn": return ThesesAssistDrawer.My.Resources.TadStrings.ttt4InsertTOC;
				case "rbInsertLOF": return ThesesAssistDrawer.My.Resources.TadStrings.ttt4InsertLOF;
				case "rbInsertLOT": return ThesesAssistDrawer.My.Resources.TadStrings.ttt4InsertLOT;
				// Example: after AddinLockRange2 returns "chap2", the tip is ttt4LockRange
				// followed directly by "chap2". Before any lock it ends with txtNone.
				case "rbLockRange": return ThesesAssistDrawer.My.Resources.TadStrings.ttt4LockRange + this.bmNameLockRange;
				case "rbUnlockRange": return ThesesAssistDrawer.My.Resources.TadStrings.ttt4UnlockRange;
				case "rbShowRange": return ThesesAssistDrawer.My.Resources.TadStrings.ttt4ShowRange;
				case "sbNavSelect__btn":
					return ThesesAssistDrawer.My.Resources.TadStrings.ttt4NavSelect3;
				case "rbSelectChapSec": return ThesesAssistDrawer.My.Resources.TadStrings.tttSelectChapSec;
				case "rbCopyChapSecDownward": return ThesesAssistDrawer.My.Resources.TadStrings.ttt4CopyChapSecDownward;
				case "rbCopyChapSecUpward": return ThesesAssistDrawer.My.Resources.TadStrings.ttt4CopyChapSecUpward;
				case "sbHeadingLvlN__btn": return this.tipHeadingLvlN;
				case "rbChapNumStyleChinese": return ThesesAssistDrawer.My.Resources.TadStrings.tttChapNumStyleChinese;
				case "rbChapNumStyleArabic": return ThesesAssistDrawer.My.Resources.TadStrings.tttChapNumStyleArabic;
				case "rbChapNumStartAtOne": return ThesesAssistDrawer.My.Resources.TadStrings.tttChapNumStartAtOne;
				case "rbChapNumContiPrev": return ThesesAssistDrawer.My.Resources.TadStrings.tttChapNumContiPrev;
				case "rbConvertAutoNum2Text": return ThesesAssistDrawer.My.Resources.TadStrings.tttConvertAutoNum2Text;
				case "rbSelectTextNum": return ThesesAssistDrawer.My.Resources.TadStrings.tttSelectTextNum;
				case "rbSelectTextNumPara": return ThesesAssistDrawer.My.Resources.TadStrings.tttSelectTextNumPara;
				case "rbClearTextNum": return ThesesAssistDrawer.My.Resources.TadStrings.tttClearTextNum;
				case "rbInsertCircledNum": return ThesesAssistDrawer.My.Resources.TadStrings.tttBtnInsertCircledNum;
				case "rbInsertFootnote2": return ThesesAssistDrawer.My.Resources.TadStrings.tttBtnInsertFootnote;
				case "rbInsertEndnote2": return ThesesAssistDrawer.My.Resources.TadStrings.tttBtnInsertEndnote;
				case "rbCircledNum": return this.tipCircledNumIns;
				case "sbToggleIndent__btn": return ThesesAssistDrawer.My.Resources.TadStrings.tttToggleIndent;
				case "rbConvert2Normal": return ThesesAssistDrawer.My.Resources.TadStrings.tttConvert2Normal;
				case "rbSelectPara": return ThesesAssistDrawer.My.Resources.TadStrings.ttt4SelectPara;
				case "rbSelectParaAndSign": return ThesesAssistDrawer.My.Resources.TadStrings.ttt4SelectParaAndSign;
				case "rbSelectParaSimilarStyle": return ThesesAssistDrawer.My.Resources.TadStrings.ttt4SelectParaSimilarStyle;
				case "rbCopyPara": return ThesesAssistDrawer.My.Resources.TadStrings.ttt4CopyPara;
				case "rbCopyParaAndSign": return ThesesAssistDrawer.My.Resources.TadStrings.ttt4CopyParaAndSign;
				case "sbParaClear__btn": return ThesesAssistDrawer.My.Resources.TadStrings.tttParaClear;
				case "rbParaPasteAndClear": return ThesesAssistDrawer.My.Resources.TadStrings.tttParaPasteAndClear;
				case "rbInsertParaSign4Replace": return ThesesAssistDrawer.My.Resources.TadStrings.tttParaInsertParaSign4Replace;
				case "rbDelSpaces": return ThesesAssistDrawer.My.Resources.TadStrings.tttDelSpaces;
				case "rbDelConsecSpaces": return ThesesAssistDrawer.My.Resources.TadStrings.tttDelConsecSpaces;
				case "rbDelEmptyParas": return ThesesAssistDrawer.My.Resources.TadStrings.tttDelEmptyParas;
				case "rbDelConsecEmptyParas": return ThesesAssistDrawer.My.Resources.TadStrings.tttDelConsecEmptyParas;
				case "mnuTopBotLines": return ThesesAssistDrawer.My.Resources.TadStrings.tttTopBotLines;
				case "rbTopLine":
						return ThesesAssistDrawer.My.Resources.TadStrings.tttTopLine;
				case "rbBottomLine":
						return ThesesAssistDrawer.My.Resources.TadStrings.tttBottomLine;
				case "sbLockAspect__btn": return ThesesAssistDrawer.My.Resources.TadStrings.ttt4LockAspect3;
				// A shared second line is appended after each specific description. The caption
				// buttons and rbSameScale use ttt4MultiFigCap, and the height, width and size
				// buttons use ttt4MakeSameDimension.
				case "rbShareFigCap": return ThesesAssistDrawer.My.Resources.TadStrings.tttMultiFigShareCap + "\r\n" + ThesesAssistDrawer.My.Resources.TadStrings.ttt4MultiFigCap;
				case "rbSeparateFigCap": return ThesesAssistDrawer.My.Resources.TadStrings.tttMultiFigSeparateCap + "\r\n" + ThesesAssistDrawer.My.Resources.TadStrings.ttt4MultiFigCap;
				case "rbSameHeight": return ThesesAssistDrawer.My.Resources.TadStrings.tttMakeSameHeight + "\r\n" + ThesesAssistDrawer.My.Resources.TadStrings.ttt4MakeSameDimension;
				case "rbSameWidth": return ThesesAssistDrawer.My.Resources.TadStrings.tttMakeSameWidth + "\r\n" + ThesesAssistDrawer.My.Resources.TadStrings.ttt4MakeSameDimension;
				case "rbSameSize": return ThesesAssistDrawer.My.Resources.TadStrings.tttMakeSameSize + "\r\n" + ThesesAssistDrawer.My.Resources.TadStrings.ttt4MakeSameDimension;
				case "rbSameScale": return ThesesAssistDrawer.My.Resources.TadStrings.tttMakeSameScale + "\r\n" + ThesesAssistDrawer.My.Resources.TadStrings.ttt4MultiFigCap;
				case "sbShowFigBorder__btn":
					return this.tipShowFigBorder;
				case "rbSelectAllFigs": return ThesesAssistDrawer.My.Resources.TadStrings.tttSelectAllFigs;
				case "sbThreeLineTab__btn": return ThesesAssistDrawer.My.Resources.TadStrings.tttThreeLineTab;
				case "rbConvert2ThreeLine": return ThesesAssistDrawer.My.Resources.TadStrings.tttConvert2ThreeLine;
				// Per-slot tips rebuilt with the images when the tags are swapped.
				case "sbTblSwitch1__btn": return this.tipTblSwitch1;
				case "rbTblSwitch2": return this.tipTblSwitch2;
				case "rbTblSwitch3": return this.tipTblSwitch3;
				case "sbPasteData__btn": return ThesesAssistDrawer.My.Resources.TadStrings.tttPasteData;
				case "rbSelectAllTabs": return ThesesAssistDrawer.My.Resources.TadStrings.tttSelectAllTabs;
				case "rbTabCapConti": return ThesesAssistDrawer.My.Resources.TadStrings.ttt4TabCapConti;
				case "sbReturnRefCRLoc__btn": return ThesesAssistDrawer.My.Resources.TadStrings.tttReturnRefCRLoc;
				case "rbSelectAllRefs": return ThesesAssistDrawer.My.Resources.TadStrings.tttSelectAllRefs;
				case "rbDelRef": return ThesesAssistDrawer.My.Resources.TadStrings.tttDelRef;
				case "rbSortRefs": return ThesesAssistDrawer.My.Resources.TadStrings.ttt4SortRefs;
				case "rbSameRefAddSuffix": return ThesesAssistDrawer.My.Resources.TadStrings.ttt4SameRefAddSuffix;
				case "rbSameRefDelSuffix": return ThesesAssistDrawer.My.Resources.TadStrings.ttt4SameRefDelSuffix;
				case "rbSameRefsMerge": return ThesesAssistDrawer.My.Resources.TadStrings.ttt4SameRefsMerge;
				case "rbSameRefsMergeNoDel": return ThesesAssistDrawer.My.Resources.TadStrings.ttt4SameRefsMergeNoDel;
				case "rbConsecBookmark": return ThesesAssistDrawer.My.Resources.TadStrings.ttt4ConsecBookmark;
				case "rbConsecUpdate": return ThesesAssistDrawer.My.Resources.TadStrings.ttt4ConsecUpdate;
				// Follows the same flag as the label and image, so tip, label and image all name
				// the same action.
				case "rbConsecToggleMerge": return mf.bConsecUnmerge2 ? ThesesAssistDrawer.My.Resources.TadStrings.ttt4ConsecMerge : ThesesAssistDrawer.My.Resources.TadStrings.ttt4ConsecUnmerge;
				case "rbFieldsUpdate": return ThesesAssistDrawer.My.Resources.TadStrings.tttFieldsUpdate;
				case "rbFieldsLock": return ThesesAssistDrawer.My.Resources.TadStrings.tttFieldsLock;
				case "rbFieldsUnlock": return ThesesAssistDrawer.My.Resources.TadStrings.tttFieldsUnlock;
				case "rbFieldsUnlink": return ThesesAssistDrawer.My.Resources.TadStrings.tttFieldsConvert2Text;
				case "rbFieldsShowCode":
					return this.tipFieldsShowCode;
				case "rbHeaderHeading1": return ThesesAssistDrawer.My.Resources.TadStrings.tttHeaderHeading1;
				case "rbAppendixHead1": return ThesesAssistDrawer.My.Resources.TadStrings.tttHeaderAppendixHead1;
				// Filled by UpdateTipsFieldsInsert, either as prompts or with the current bookmark
				// and heading.
				case "rbHeadingSwitch": return this.tipHeadingSwitch;
				case "rbAppendixHeadSwitch":return this.tipAppendixHeadSwitch;
				case "rbFieldsHeading": return ThesesAssistDrawer.My.Resources.TadStrings.tttFieldsHeading;
				case "rbFieldsAppendixHead": return ThesesAssistDrawer.My.Resources.TadStrings.tttFieldsAppendixHead;
				case "rbBmShowList": return this.tipBmShowList;
				case "rbBmAdd": return this.tipBmAdd;
				case "rbBmInsert": return this.tipBmInsert;
				case "rbBmInsertBatch": return this.tipBmInsertBatch;
				case "rbBmInsertBatchOtherRow": return this.tipBmInsertBatchOtherRow;
				case "rbUpdateTocFormat": return ThesesAssistDrawer.My.Resources.TadStrings.ttt4UpdateTocFormatWord;
				case "rbUpdateCaptionFormat": return ThesesAssistDrawer.My.Resources.TadStrings.ttt4UpdateCaptionFormatWord;
				case "rbUpdateLayouts":	return ThesesAssistDrawer.My.Resources.TadStrings.ttt4UpdateLayoutsWord;
				// Filled by UpdateTipsFormat, or by InitVars until the format menu first opens.
				case "rbRegulateLayouts": return this.tipRegulateLayouts;
				case "rbRegUpdLayouts": return this.tipRegUpdLayouts;
				case "rbAddStyle": return ThesesAssistDrawer.My.Resources.TadStrings.ttt4AddStyle;
				case "rbDeleteStyle": return ThesesAssistDrawer.My.Resources.TadStrings.ttt4DeleteStyle;
				case "rbClearStyle": return ThesesAssistDrawer.My.Resources.TadStrings.ttt4ClearStyles;
				case "sbQuickCap__btn": return ThesesAssistDrawer.My.Resources.TadStrings.ttt4QuickCaptionWord;
				case "rbFigCap": return ThesesAssistDrawer.My.Resources.TadStrings.ttt4FigCaption;
				case "rbTabCap": return ThesesAssistDrawer.My.Resources.TadStrings.ttt4TabCaption;
				case "rbEquCap": return ThesesAssistDrawer.My.Resources.TadStrings.ttt4EquCaption;
				// Set by the toggle action. GetPressed rebuilds only the title, not this tip.
				case "sbRecInsRef__btn": return this.tipRecInsRef;
				case "rbReturnLocB4Jump": return ThesesAssistDrawer.My.Resources.TadStrings.ttt4RecordLoc2;
				case "rbRecordRef": return ThesesAssistDrawer.My.Resources.TadStrings.ttt4RecordRef_Rec;
				case "rbInsertRef": return ThesesAssistDrawer.My.Resources.TadStrings.ttt4InsertRef;
				case "sbRecInsRng__btn": return this.tipRecInsRng;
				case "rbRecordLoc": return ThesesAssistDrawer.My.Resources.TadStrings.ttt4RecordLoc;
				case "rbReturnLoc": return ThesesAssistDrawer.My.Resources.TadStrings.ttt4ReturnLoc;
				case "sbNoteJump__btn": return ThesesAssistDrawer.My.Resources.TadStrings.tttBtnNoteJump;
				case "rbInsertFootNote": return ThesesAssistDrawer.My.Resources.TadStrings.ttt4InsertFootNote;
				case "rbDelNote": return ThesesAssistDrawer.My.Resources.TadStrings.tttBtnDelNote;
				case "sbEditRefs__btn": return ThesesAssistDrawer.My.Resources.TadStrings.ttt4EditRefs_ListParaWord3;
				case "rbEditRefsNoNew":
						return ThesesAssistDrawer.My.Resources.TadStrings.ttt4EditRefsNoNew_ListParaWord3;
				// This tip, and the check-box tip below, come from AddinStrings rather than the
				// shared resource class.
				case "rbEditRefsRestore": return AddinStrings.tttEditRefsRestore;
				case "rbEditRefsEndNote": return ThesesAssistDrawer.My.Resources.TadStrings.ttt4EditRefs_Endnote;
				case "sbWildcardSearch__btn": return ThesesAssistDrawer.My.Resources.TadStrings.tttWildcardSearchWord;
				case "rbInsertCheckBox": return AddinStrings.tttInsertCheckBox;
				case "rbThesesCheck": return ThesesAssistDrawer.My.Resources.TadStrings.tttThesesCheck;
				case "rbThesesModify": return ThesesAssistDrawer.My.Resources.TadStrings.tttThesesModify;
				case "rbAIChat": return ThesesAssistDrawer.My.Resources.TadStrings.tttAIChat;
				case "rbAIGenerate": return ThesesAssistDrawer.My.Resources.TadStrings.tttAIGenerate;
				case "rbIntroPWS": return ThesesAssistDrawer.My.Resources.TadStrings.tttIntroPWS;
				case "rbIntroTMK": return ThesesAssistDrawer.My.Resources.TadStrings.tttIntroTMK;
			default:
				break;
			}

			return "";
		}

		/// <summary>
		/// Ids not listed return "".
		/// </summary>
		public string RibbonControl_GetLabel(Office.IRibbonControl rc)
		{
			switch (rc.Id)
			{
				case "sbHeadingLvlN__btn": return this.lblHeadingLvlN;
				case "rbHeadingNumLvl1":
					// Uses the same flag as the action callback, so the label names what a click
					// will do at that moment.
					if(this.bHeadingLvlNBatSelNum)
					{
						return AddinStrings.rbTextHeading1Num;
					}
					else
					{
						return AddinStrings.rbTextHeading1Para;
					}

				case "rbHeadingNumLvl2":
					if(this.bHeadingLvlNBatSelNum)
					{
						return AddinStrings.rbTextHeading2Num;
					}
					else
					{
						return AddinStrings.rbTextHeading2Para;
					}

				case "rbHeadingNumLvl3":
					if(this.bHeadingLvlNBatSelNum)
					{
						return AddinStrings.rbTextHeading3Num;
					}
					else
					{
						return AddinStrings.rbTextHeading3Para;
					}

				case "rbHeadingNumLvl4":
					if(this.bHeadingLvlNBatSelNum)
					{
						return AddinStrings.rbTextHeading4Num;
					}
					else
					{
						return AddinStrings.rbTextHeading4Para;
					}

				case "rbHeadingNumLvl5":
					if(this.bHeadingLvlNBatSelNum)
					{
						return AddinStrings.rbTextHeading5Num;
					}
					else
					{
						return AddinStrings.rbTextHeading5Para;
					}

				case "rbHeadingNumLvl6":
					if(this.bHeadingLvlNBatSelNum)
					{
						return AddinStrings.rbTextHeading6Num;
					}
					else
					{
						return AddinStrings.rbTextHeading6Para;
					}

				case "rbHeadingNumLvl7":
					if(this.bHeadingLvlNBatSelNum)
					{
						return AddinStrings.rbTextHeading7Num;
					}
					else
					{
						return AddinStrings.rbTextHeading7Para;
					}

				case "rbHeadingNumLvl8":
					if(this.bHeadingLvlNBatSelNum)
					{
						return AddinStrings.rbTextHeading8Num;
					}
					else
					{
						return AddinStrings.rbTextHeading8Para;
					}

				case "rbHeadingNumLvl9":
					if(this.bHeadingLvlNBatSelNum)
					{
						return AddinStrings.rbTextHeading9Num;
					}
					else
					{
						return AddinStrings.rbTextHeading9Para;
					}

				case "rbChapNumStyleChinese": return AddinStrings.rbTextChapNumStyleChinese;
				case "rbChapNumStyleArabic": return AddinStrings.rbTextChapNumStyleArabic;
				case "rbConvertAutoNum2Text": return AddinStrings.rbTextConvertAutoNum2Text;
				case "rbSelectTextNum": return AddinStrings.rbTextSelectTextNum;
				case "rbSelectTextNumPara": return AddinStrings.rbTextSelectTextNumPara;
				case "rbClearTextNum": return AddinStrings.rbTextClearTextNum;
				// The three insert labels come from AddinStrings resource entries chosen here per
				// id.
				case "rbInsertCircledNum": return AddinStrings.rbTextInsertFootnote2;
				case "rbInsertFootnote2": return AddinStrings.rbTextInsertEndnote2;
				case "rbInsertEndnote2": return AddinStrings.rbTextInsertCircledNum;
				case "rbCircledNum": return AddinStrings.rbTextCircledNum;
				// Read from mf at query time. The top-line menu's pre-check runs before this XML
				// is returned.
				case "rbTopLine": return mf.isParaTopLined? ThesesAssistDrawer.My.Resources.TadStrings.rbTextTopLineDel : ThesesAssistDrawer.My.Resources.TadStrings.rbTextTopLineAdd;
				case "rbBottomLine": return mf.isParaBottomLined? ThesesAssistDrawer.My.Resources.TadStrings.rbTextBotLineDel : ThesesAssistDrawer.My.Resources.TadStrings.rbTextBotLineAdd;
				case "rbShareFigCap": return AddinStrings.rbTextShareFigCap;
				case "rbSeparateFigCap": return AddinStrings.rbTextSeparateFigCap;
				case "rbSameHeight": return AddinStrings.rbTextSameHeight;
				case "rbSameWidth": return AddinStrings.rbTextSameWidth;
				case "rbSameSize": return AddinStrings.rbTextSameSize;
				case "rbSameScale": return AddinStrings.rbTextSameScale;
				case "sbShowFigBorder__btn": return this.lblShowFigBorder;
				case "rbSelectAllFigs": return AddinStrings.rbTextSelectAllFigs;
				// Cached per-slot labels, which differ in style by slot as set in InitVars and the
				// update methods.
				case "sbTblSwitch1__btn": return this.lblTblSwitch1;
				case "rbTblSwitch2": return this.lblTblSwitch2;
				case "rbTblSwitch3": return this.lblTblSwitch3;
				case "rbConsecBookmark": return AddinStrings.rbTextConsecBookmark;
				case "rbConsecUpdate": return AddinStrings.rbTextConsecUpdate;
				// Uses mf.bConsecUnmerge2 like the image and tip, so a click after the
				// separate-thread toggle shows the new action once Word asks again.
				case "rbConsecToggleMerge": return mf.bConsecUnmerge2 ? AddinStrings.rbTextConsecMerge : AddinStrings.rbTextConsecUnmerge;
				case "rbFieldsShowCode": return this.lblFieldsShowCode;
				case "rbHeaderHeading1": return AddinStrings.rbTextHeaderHeading1;
				case "rbAppendixHead1": return AddinStrings.rbTextAppendixHead1;
				case "rbFooterPageNum": return AddinStrings.rbTextFooterPageNum;
				case "rbFooterPageTotal": return AddinStrings.rbTextFooterPageTotal;
				case "rbBmShowList": return AddinStrings.rbTextBmShowList;
				case "rbBmAdd": return AddinStrings.rbTextBmAdd;
				case "rbBmInsert": return AddinStrings.rbTextBmInsert;
				case "rbBmInsertBatch": return AddinStrings.rbTextBmInsertBatch;
				case "rbBmInsertBatchOtherRow": return AddinStrings.rbTextBmInsertBatchOtherRow;
				case "rbUpdateTocFormat": return AddinStrings.rbTextUpdateTocFormat;
				case "rbUpdateCaptionFormat": return AddinStrings.rbTextUpdateCaptionFormat;
				case "rbUpdateLayouts": return AddinStrings.rbTextUpdateLayouts;
				case "rbRegulateLayouts": return AddinStrings.rbTextRegulateLayouts;
				case "rbRegUpdLayouts": return AddinStrings.rbTextRegUpdLayouts;

				default:
					break;
			}

			return "";
		}

		/// <summary>
		/// Controls not listed are visible. The start button hides once the add-in has started.
		/// </summary>
		public bool RibbonControl_GetVisible(Office.IRibbonControl rc)
		{
			switch (rc.Id)
			{
				case "sbEditRefs":
					// The three edit-reference visibilities come straight from mf when Word asks.
					return mf.visEditRefs;
				case "rbEditRefsRestore":
					return mf.visEditRefsRestore;
				case "rbEditRefsEndNote":
					return mf.visEditRefsEndNote;
				case "rbStartAddin":
					// Visible before start and hidden after. StartAddin invalidates this control
					// so Word applies the change.
					return this.addinStarted ? false : true;
				case "mnuRefFormat":
					// The reference-format menu shows only in the Chinese interface.
					return !enVersion;

				default:
					break;
			}

			return true;
		}

		#endregion

		#region Gallery Controls Callbacks

		/// <summary>
		/// selectedId is ignored. Only the item's position reaches ChangeDrawerMat.
		/// </summary>
		public void Gallery_OnAction(Office.IRibbonControl gallery, string selectedId, int selectedIndex)
		{
			switch (gallery.Id)
			{
				case "gryDrawerMat":
					// The index is passed on unchecked. Values outside 0 to 4 reach
					// sbTAD_GetImage's default and show the gold image.
					ChangeDrawerMat(selectedIndex);
					break;
				default:
					break;
			}
		}

		#endregion

		#region Button Controls Callbacks

		public void RibbonButton_OnAction(Office.IRibbonControl rb)
		{
			switch (rb.Id)
			{
				// Both start controls share StartAddin, which warns instead of starting twice.
				case "sbTAD__btn":
					StartAddin();
					break;
				case "rbStartAddin":
					StartAddin();
					break;
				case "rbSetup":
					// The setup, register and about actions call mf without checking addinStarted.
					mf.AddinShowSetupForm();
					break;
				case "rbVideo":
					OpenVideo();
					break;
				case "rbDoc":
					OpenHelp();
					break;
				case "rbReg":
					mf.AddinRegisterTAD();
					break;
				case "rbAbout":
					// The about form receives addinStarted, so it can tell whether the add-in has
					// been started.
					mf.AddinShowAboutForm(this.addinStarted);
					break;
				case "rbTAD":
					// StartTAD launches the separate desktop program found through the registry,
					// not mf.
					StartTAD();
					break;
				case "sbCreateTemplate__btn":
					mf.AddinCreateTemplate();
					break;
				case "rbOpenTemplate":
					mf.AddinOpenTemplate();
					break;
				case "rbSaveTemplate":
					mf.AddinSaveTemplate();
					break;
				case "rbTemplates":
					OpenTemplatesLibrary();
					break;
				case "sbInsertTOC__btn":
					mf.AddinInsertTOC();
					break;
				case "rbInsertLOF":
					mf.AddinInsertLOF();
					break;
				case "rbInsertLOT":
					mf.AddinInsertLOT();
					break;
				// The returned bookmark name is kept for the lock tip, and invalidation makes Word
				// fetch that tip again.
				case "rbLockRange":
					this.bmNameLockRange = mf.AddinLockRange2();
					this.ribbon.InvalidateControl("rbLockRange");
					break;
				case "rbUnlockRange":
					// Unlock also returns a name, which replaces the text appended to the lock
					// tip.
					this.bmNameLockRange = mf.AddinUnlockRange2();
					this.ribbon.InvalidateControl("rbUnlockRange");
					break;
				case "rbShowRange":
					mf.AddinShowRange();
					break;
				case "rbSelectChapSec":
					mf.AddinSelectChapSec();
					break;
				case "rbCopyChapSecDownward":
					mf.AddinCopyChapSecDownward();
					break;
				case "rbCopyChapSecUpward":
					mf.AddinCopyChapSecUpward();
					break;
				// Levels 1 to 9 match the id suffix. bHeadingLvlNBatSelNum picks between selecting
				// numbers and selecting paragraphs, and the label callback uses the same flag so
				// the text matches the action.
				case "rbHeadingNumLvl1":
					if(this.bHeadingLvlNBatSelNum)
					{
						// The level number is passed as it stands, so the suffix 1 becomes
						// argument 1.
						mf.AddinBatSelNumHeadingLvlN(1);
					}
					else
					{
						mf.AddinBatSelParaHeadingLvlN(1);
					}
					break;
				case "rbHeadingNumLvl2":
					if(this.bHeadingLvlNBatSelNum)
					{
						mf.AddinBatSelNumHeadingLvlN(2);
					}
					else
					{
						mf.AddinBatSelParaHeadingLvlN(2);
					}
					break;
				case "rbHeadingNumLvl3":
					if(this.bHeadingLvlNBatSelNum)
					{
						mf.AddinBatSelNumHeadingLvlN(3);
					}
					else
					{
						mf.AddinBatSelParaHeadingLvlN(3);
					}
					break;
				case "rbHeadingNumLvl4":
					if(this.bHeadingLvlNBatSelNum)
					{
						mf.AddinBatSelNumHeadingLvlN(4);
					}
					else
					{
						mf.AddinBatSelParaHeadingLvlN(4);
					}
					break;
				case "rbHeadingNumLvl5":
					if(this.bHeadingLvlNBatSelNum)
					{
						mf.AddinBatSelNumHeadingLvlN(5);
					}
					else
					{
						mf.AddinBatSelParaHeadingLvlN(5);
					}
					break;
				case "rbHeadingNumLvl6":
					if(this.bHeadingLvlNBatSelNum)
					{
						mf.AddinBatSelNumHeadingLvlN(6);
					}
					else
					{
						mf.AddinBatSelParaHeadingLvlN(6);
					}
					break;
				case "rbHeadingNumLvl7":
					if(this.bHeadingLvlNBatSelNum)
					{
						mf.AddinBatSelNumHeadingLvlN(7);
					}
					else
					{
						mf.AddinBatSelParaHeadingLvlN(7);
					}
					break;
				case "rbHeadingNumLvl8":
					if(this.bHeadingLvlNBatSelNum)
					{
						mf.AddinBatSelNumHeadingLvlN(8);
					}
					else
					{
						mf.AddinBatSelParaHeadingLvlN(8);
					}
					break;
				case "rbHeadingNumLvl9":
					if(this.bHeadingLvlNBatSelNum)
					{
						mf.AddinBatSelNumHeadingLvlN(9);
					}
					else
					{
						mf.AddinBatSelParaHeadingLvlN(9);
					}
					break;
				case "rbChapNumStyleChinese":
					mf.AddinChapNumStyleChinese();
					break;
				case "rbChapNumStyleArabic":
					mf.AddinChapNumStyleArabic();
					break;
				case "rbChapNumStartAtOne":
					// Restart and continue act on the level-1 multilevel heading numbering, as
					// named by the mf methods.
					mf.AddinMakeMLLheading1StartAtOne();
					break;
				case "rbChapNumContiPrev":
					mf.AddinMakeMLLheading1ContinuePrevious();
					break;
				case "rbConvertAutoNum2Text":
					mf.AddinConvertAutoNum2Text();
					break;
				case "rbSelectTextNum":
					mf.AddinSelectTextNum();
					break;
				case "rbSelectTextNumPara":
					mf.AddinSelectTextNumPara();
					break;
				case "rbClearTextNum":
					mf.AddinClearTextNum();
					break;
				case "rbInsertCircledNum":
					mf.AddinInsertCircledNum();
					break;
				case "rbInsertFootnote2":
					mf.AddinInsertFootnote2();
					break;
				case "rbInsertEndnote2":
					mf.AddinInsertEndnote2();
					break;
				case "rbCircledNum":
					mf.AddinCircledNumIns();
					break;
				case "sbToggleIndent__btn":
					mf.AddinParaToggleIndent();
					break;
				case "rbConvert2Normal":
					mf.AddinParaConvert2Normal();
					break;
				case "rbSelectPara":
					mf.AddinSelectPara();
					break;
				case "rbSelectParaAndSign":
					mf.AddinSelectParaAndSign();
					break;
				case "rbSelectParaSimilarStyle":
					mf.AddinSelectParaSimilarStyle();
					break;
				case "rbCopyPara":
					mf.AddinCopyPara();
					break;
				case "rbCopyParaAndSign":
					mf.AddinCopyParaAndSign();
					break;
				case "sbParaClear__btn":
					mf.AddinParaClear();
					break;
				case "rbParaPasteAndClear":
					mf.AddinParaPasteAndClear();
					break;
				case "rbInsertParaSign4Replace":
					mf.AddinInsertParaSign4Replace();
					break;
				case "rbDelSpaces":
					mf.AddinDelSpaces();
					break;
				case "rbDelConsecSpaces":
					mf.AddinDelConsecSpaces();
					break;
				case "rbDelEmptyParas":
					mf.AddinDelEmptyParas();
					break;
				case "rbDelConsecEmptyParas":
					mf.AddinDelConsecEmptyParas();
					break;
				case "rbTopLine":
					mf.AddinParaTopLine();
					break;
				case "rbBottomLine":
					mf.AddinParaBottomLine();
					break;
				case "grpPara__btn":
					// Shown only after start, through ShowFormGrpPara's guard.
					ShowFormGrpPara();
					break;
				case "rbAdjustHeight":
					mf.AddinAdjustFigHeight();
					break;
				case "rbAdjustWidth":
					mf.AddinAdjustFigWidth();
					break;
				case "rbAdjustSize":
					mf.AddinAdjustFigSize();
					break;
				case "rbPasteAndAdjust":
					mf.AddinPasteAndAdjustFigSize();
					break;
				case "rbImportFigSize":
					mf.AddinImportFigSize();
					break;
				case "rbShareFigCap":
					mf.AddinMFLShareFigCap();
					break;
				case "rbSeparateFigCap":
					mf.AddinMFLSeparateFigCap();
					break;
				case "rbSameHeight":
					// One mf method serves all four same-dimension buttons, and the enum value
					// tells it which dimension to equalise.
					mf.AddinMakeSameDimension4(ThesesAssistDrawer.TAD.MakeSameDimension.Height);
					break;
				case "rbSameWidth":
					mf.AddinMakeSameDimension4(ThesesAssistDrawer.TAD.MakeSameDimension.Width);
					break;
				case "rbSameSize":
					mf.AddinMakeSameDimension4(ThesesAssistDrawer.TAD.MakeSameDimension.Size);
					break;
				case "rbSameScale":
					mf.AddinMakeSameDimension4(ThesesAssistDrawer.TAD.MakeSameDimension.Scale);
					break;
				// The toggle in mf runs first, then the texts are rebuilt from its new state, then
				// the control is invalidated so Word reloads label, tip and image.
				case "sbShowFigBorder__btn":
					mf.AddinToggleShowFigBorder();
					UpdateSbShowFigBorder();
					this.ribbon.InvalidateControl("sbShowFigBorder__btn");
					break;
				case "rbSelectAllFigs":
					mf.AddinSelectAllFigs();
					break;
				case "sbThreeLineTab__btn":
					mf.AddinCreateThreeLineTable();
					break;
				case "rbConvert2ThreeLine":
					// The dialog is opened with true, and conversion runs only when it closes with
					// OK. Cancel leaves the table untouched.
					FormGrpTab formGrpTab = new FormGrpTab(this.mf, true);
					if(System.Windows.Forms.DialogResult.OK == formGrpTab.ShowDialog())
					{
						mf.AddinConvert2ThreeLineTable();
					}
					break;
				// Order matters. The swap runs first so that sbTblSwitch1Tag already holds the
				// picked mode. Switching is then started in that mode, and only after that are
				// texts and images rebuilt from the new tags. Both controls are invalidated
				// because both changed mode.
				case "rbTblSwitch2":
					// Example: with tags (1, 2, 3), SwitchTag21 gives (2, 1, 3). Column switching
					// is started, the split button is rebuilt with the column texts, and slot 2 is
					// rebuilt with the row texts.
					SwitchTag21();
					UpdateActions4sbTblSwitch1(true);
					UpdateSbTblSwitch1(true);
					// Only the swapped slot is rebuilt. Slot 3's tag did not change, so its texts
					// stay valid.
					UpdateRbTblSwitch2();

					this.ribbon.InvalidateControl("sbTblSwitch1__btn");
					this.ribbon.InvalidateControl("rbTblSwitch2");
					break;
				case "rbTblSwitch3":
					// Example: with tags (1, 2, 3), SwitchTag31 gives (3, 2, 1). Cell switching is
					// started, and slot 3 becomes rows.
					SwitchTag31();
					UpdateActions4sbTblSwitch1(true);
					UpdateSbTblSwitch1(true);
					UpdateRbTblSwitch3();

					this.ribbon.InvalidateControl("sbTblSwitch1__btn");
					this.ribbon.InvalidateControl("rbTblSwitch3");
					break;
				case "sbPasteData__btn":
					mf.AddinPasteData();
					break;
				case "rbSelectAllTabs":
					mf.AddinSelectAllTabs();
					break;
				case "rbTabCapConti":
					mf.AddinCreateTabCapConti();
					break;
				case "grpFig__btn":
					// Both group dialogs are guarded by addinStarted inside their show methods.
					ShowFormGrpFig();
					break;
				case "grpTab__btn":
					ShowFormGrpTab();
					break;
				case "sbReturnRefCRLoc__btn":
					mf.AddinReturnRefCRLoc();
					break;
				case "rbSelectAllRefs":
					mf.AddinSelectAllRefs();
					break;
				case "rbDelRef":
					mf.AddinDelRef();
					break;
				case "rbSortRefs":
					mf.AddinSortRefs();
					break;
				case "rbSameRefAddSuffix":
					mf.AddinSameRefAddSuffix();
					break;
				case "rbSameRefDelSuffix":
					mf.AddinSameRefDelSuffix();
					break;
				case "rbSameRefsMerge":
					mf.AddinSameRefsMerge();
					break;
				case "rbSameRefsMergeNoDel":
					mf.AddinSameRefsMergeNoDel();
					break;
				case "rbConsecBookmark":
					mf.AddinConsecBookmark();
					break;
				case "rbConsecUpdate":
					mf.AddinConsecUpdate();
					break;
				case "rbConsecToggleMerge":
					// The merge toggle runs on a worker thread with the add-in's UI culture, and
					// returns only after that thread ends.
					ConsecToggleMerge();
					break;
				// The same AddinRf methods serve both reference menus. RefFormatSimplified is set
				// just before each call, true for the plain ids and false for ids ending in "2",
				// so each call runs with the variant of the menu that was clicked.
				case "rbMonograph":
					mf.RefFormatSimplified = true;
					mf.AddinRfMonograph();
					break;
				case "rbPaperCollection":
					mf.RefFormatSimplified = true;
					mf.AddinRfPaperCollection();
					break;
				case "rbReport":
					mf.RefFormatSimplified = true;
					mf.AddinRfReport();
					break;
				case "rbDissertation":
					mf.RefFormatSimplified = true;
					mf.AddinRfDissertation();
					break;
				case "rbPatent":
					mf.RefFormatSimplified = true;
					mf.AddinRfPatent();
					break;
				case "rbStandard":
					mf.RefFormatSimplified = true;
					mf.AddinRfStandard();
					break;
				case "rbMonographSub":
					mf.RefFormatSimplified = true;
					mf.AddinRfMonographSub();
					break;
				case "rbJournalSub":
					mf.RefFormatSimplified = true;
					mf.AddinRfJournalSub();
					break;
				case "rbNewspaperSub":
					mf.RefFormatSimplified = true;
					mf.AddinRfNewspaperSub();
					break;
				case "rbElectronicResource":
					mf.RefFormatSimplified = true;
					mf.AddinRfElectronicResource();
					break;
				case "rbOtherRef":
					mf.RefFormatSimplified = true;
					mf.AddinRfOtherRef();
					break;
				case "rbMonograph2":
					mf.RefFormatSimplified = false;
					mf.AddinRfMonograph();
					break;
				case "rbPaperCollection2":
					mf.RefFormatSimplified = false;
					mf.AddinRfPaperCollection();
					break;
				case "rbReport2":
					mf.RefFormatSimplified = false;
					mf.AddinRfReport();
					break;
				case "rbDissertation2":
					mf.RefFormatSimplified = false;
					mf.AddinRfDissertation();
					break;
				case "rbPatent2":
					mf.RefFormatSimplified = false;
					mf.AddinRfPatent();
					break;
				case "rbStandard2":
					mf.RefFormatSimplified = false;
					mf.AddinRfStandard();
					break;
				case "rbMonographSub2":
					mf.RefFormatSimplified = false;
					mf.AddinRfMonographSub();
					break;
				case "rbJournalSub2":
					mf.RefFormatSimplified = false;
					mf.AddinRfJournalSub();
					break;
				case "rbNewspaperSub2":
					mf.RefFormatSimplified = false;
					mf.AddinRfNewspaperSub();
					break;
				case "rbElectronicResource2":
					mf.RefFormatSimplified = false;
					mf.AddinRfElectronicResource();
					break;
				case "rbOtherRef2":
					mf.RefFormatSimplified = false;
					mf.AddinRfOtherRef();
					break;
				case "rbMonographTL":
					// The TL ids call their own mf methods and do not set RefFormatSimplified, so
					// that flag keeps whatever the last reference-format click left.
					mf.AddinTLMonograph();
					break;
				case "rbPaperCollTL":
					mf.AddinTLPaperColl();
					break;
				case "rbReportTL":
					mf.AddinTLReport();
					break;
				case "rbDissertationTL":
					mf.AddinTLDissertation();
					break;
				case "rbPatentTL":
					mf.AddinTLPatent();
					break;
				case "rbStandardTL":
					mf.AddinTLStandard();
					break;
				case "rbJournalTL":
					mf.AddinTLJournalTL();
					break;
				case "rbNewspaperTL":
					mf.AddinTLNewspaper();
					break;
				case "rbArchivesTL":
					mf.AddinTLArchives();
					break;
				case "rbAssemblyTL":
					mf.AddinTLAssembly();
					break;
				case "rbDatabaseTL":
					mf.AddinTLDatabase();
					break;
				case "rbProgramTL":
					mf.AddinTLProgram();
					break;
				case "rbElectronicBulletinTL":
					mf.AddinTLElectronicBulletin();
					break;
				case "rbMapTL":
					mf.AddinTLMap();
					break;
				case "rbDataSetTL":
					mf.AddinTLDataSet();
					break;
				case "rbOtherRefTL":
					mf.AddinTLOtherRef();
					break;
				case "rbMagneticTapeTL":
					mf.AddinTLMagneticTape();
					break;
				case "rbDiskTL":
					mf.AddinTLDisk();
					break;
				case "rbCdRomTL":
					mf.AddinTLCdRom();
					break;
				case "rbOnlineTL":
					mf.AddinTLOnline();
					break;
				case "rbFieldsUpdate":
					mf.AddinFieldsUpdate();
					break;
				case "rbFieldsLock":
					mf.AddinFieldsLock();
					break;
				case "rbFieldsUnlock":
					mf.AddinFieldsUnlock();
					break;
				case "rbFieldsUnlink":
					mf.AddinFieldsConvert2Text();
					break;
				// Toggle first, then rebuild, then invalidate. Rebuilding before the toggle would
				// show the previous mode.
				case "rbFieldsShowCode":
					mf.AddinToggleShowFieldCode2();
					UpdateRbFieldsShowCode();
					this.ribbon.InvalidateControl("rbFieldsShowCode");
					break;
				case "rbHeaderHeading1":
					mf.AddinHeaderHeading1();
					break;
				case "rbAppendixHead1":
					mf.AddinHeaderAppendixHead1();
					break;
				case "rbHeadingSwitch":
					mf.AddinHeaderHeadingSwitch();
					break;
				case "rbAppendixHeadSwitch":
					mf.AddinHeaderAppendixHeadSwitch();
					break;
				case "rbFooterPageNum":
					mf.AddinFooterPageNum();
					break;
				case "rbFooterPageTotal":
					mf.AddinFooterPageTotal();
					break;
				case "rbFieldsHeading":
					mf.AddinFieldsHeading();
					break;
				case "rbFieldsAppendixHead":
					mf.AddinFieldsAppendixHead();
					break;
				case "rbPagePortrait":
					mf.AddinInsertPagePortrait();
					break;
				case "rbPageLandscape":
					mf.AddinInsertPageLandscape();
					break;
				case "rbBmShowList":
					mf.AddinBmShowList();
					break;
				case "rbBmAdd":
					mf.AddinBmAdd();
					break;
				case "rbBmInsert":
					mf.AddinBmInsert();
					break;
				case "rbBmInsertBatch":
					mf.AddinBmInsertBatch();
					break;
				case "rbBmInsertBatchOtherRow":
					mf.AddinBmInsertBatchOtherRow();
					break;
				case "rbUpdateTocFormat":
					mf.AddinUpdateTocFormat();
					break;
				case "rbUpdateCaptionFormat":
					mf.AddinUpdateCaptionFormat();
					break;
				case "rbUpdateLayouts":
					mf.AddinUpdateLayouts();
					break;
				case "rbRegulateLayouts":
					// These two actions can only be clicked while their enable flags are true,
					// which UpdateTipsFormat sets only when mf is registered.
					mf.AddinRegulateLayouts();
					break;
				case "rbRegUpdLayouts":
					mf.AddinRegUpdLayouts();
					break;
				case "rbAddStyle":
					mf.AddinAddStyle();
					break;
				case "rbDeleteStyle":
					mf.AddinDeleteStyle();
					break;
				case "rbClearStyle":
					mf.AddinClearStyle();
					break;
				case "sbQuickCap__btn":
					mf.AddinInsertQuickCap();
					break;
				case "rbFigCap":
					mf.AddinInsertFigCap();
					break;
				case "rbTabCap":
					mf.AddinInsertTabCap();
					break;
				case "rbEquCap":
					mf.AddinInsertEquCap();
					break;
				case "rbRecordRef":
					mf.AddinRecordRef();
					break;
				case "rbInsertRef":
					mf.AddinInsertRef();
					break;
				case "rbRecordLoc":
					mf.AddinRecordLoc();
					break;
				case "rbReturnLoc":
					mf.AddinReturnLoc();
					break;
				case "rbReturnLocB4Jump":
					mf.AddinReturnLocB4Jump();
					break;
				case "sbNoteJump__btn":
					mf.AddinNoteJump();
					break;
				case "rbInsertFootNote":
					mf.AddinInsertFootNote();
					break;
				case "rbDelNote":
					mf.AddinNoteDel();
					break;
				case "sbEditRefs__btn":
					mf.AddinEditRefs();
					break;
				case "rbEditRefsNoNew":
					mf.AddinEditRefsNoNew();
					break;
				case "rbEditRefsRestore":
					mf.AddinEditRefsRestore();
					break;
				case "rbEditRefsEndNote":
					mf.AddinEditRefsEndNote();
					break;
				case "sbWildcardSearch__btn":
					mf.AddinWildcardSearch();
					break;
				case "rbDeleteFootNoteSeparator":
					// The two separator actions have no image, tip or label cases in the callbacks
					// here. Their appearance comes from the ribbon XML.
					mf.AddinDeleteFootNoteSeparator();
					break;
				case "rbDeleteEndNoteSeparator":
					mf.AddinDeleteEndNoteSeparator();
					break;
				case "rbInsertCheckBox":
					mf.AddinInsertCheckBox();
					break;
				case "rbThesesCheck":
					OpenHyperLink4ThesesCheck();
					break;
				case "rbThesesModify":
					OpenHyperLink4ThesesModify();
					break;
				case "rbAIChat":
					OpenHyperLink4AIChat();
					break;
				case "rbAIGenerate":
					OpenHyperLink4AIGenerate();
					break;
				case "rbIntroPWS":
					OpenHyperLink4IntroPWS();
					break;
				case "rbIntroTMK":
					OpenHyperLink4IntroTMK();
					break;
				default:
					break;
			}
		}

		/// <summary>
		/// Each case stores the new state, rebuilds the title, tip or image that depends on it, and
		/// invalidates only that control.
		/// </summary>
		public void ToggleButton_OnAction(Office.IRibbonControl tb, bool pressed)
		{
			switch (tb.Id)
			{
				case "sbNavSelect__btn":
					// The new state is stored on mf first, because GetImage and GetScreentip
					// recompute from mf.NavSelectOn when the invalidation makes Word ask again.
					mf.NavSelectOn = pressed;
					this.tipTitleNavSel = pressed? ThesesAssistDrawer.My.Resources.TadStrings.sttNavSelectOff : ThesesAssistDrawer.My.Resources.TadStrings.sttNavSelectOn;
					this.imgNavSel = pressed ? Resource1.NavSelect : Resource1.NavSelectOff;
					this.ribbon.InvalidateControl("sbNavSelect__btn");
					break;
				case "sbLockAspect__btn":
					// Stored on mf, then the cached title and image are rebuilt from the pressed
					// value. GetImage returns that cache directly for this id.
					this.mf.LockAspectOn = pressed;
					this.tipTitleLockAspect = pressed ? ThesesAssistDrawer.My.Resources.TadStrings.sttLockAspectOff : ThesesAssistDrawer.My.Resources.TadStrings.sttLockAspectOn;
					this.imgLockAspect = pressed ? Resource1.Fig_LockAspect : Resource1.Fig_UnlockAspect;
					this.ribbon.InvalidateControl("sbLockAspect__btn");
					break;
				case "sbTblSwitch1__btn":
					// Switching is started or stopped before the texts change, so the title verb
					// matches the new mf state.
					UpdateActions4sbTblSwitch1(pressed);
					UpdateSbTblSwitch1(pressed);
					this.ribbon.InvalidateControl("sbTblSwitch1__btn");
					break;
				// Pressing starts record-and-insert of cross references in mf, and releasing stops
				// it. The title always offers the opposite action.
				case "sbRecInsRef__btn":
					if(pressed)
					{
						mf.AddinRecInsRef();
						this.tipTitleRecInsRef = ThesesAssistDrawer.My.Resources.TadStrings.sttRecInsCROff;
						this.tipRecInsRef = AddinStrings.sttRecInsRef;
					}
					else
					{
						mf.AddinStopAutoRefInserting();
						this.tipTitleRecInsRef = ThesesAssistDrawer.My.Resources.TadStrings.sttRecInsCROn;
						this.tipRecInsRef = ThesesAssistDrawer.My.Resources.TadStrings.ttt4RecordRef_Sel_Ins;
					}

					this.ribbon.InvalidateControl("sbRecInsRef__btn");
					break;
				case "sbRecInsRng__btn":
					if(pressed)
					{
						mf.AddinRecInsRng();
						this.tipTitleRecInsRng = ThesesAssistDrawer.My.Resources.TadStrings.sttRecInsRngOff;
						this.tipRecInsRng = AddinStrings.sttRecInsRng;
					}
					else
					{
						mf.AddinStopAutoRngInserting();
						this.tipTitleRecInsRng = ThesesAssistDrawer.My.Resources.TadStrings.sttRecInsRngOn;
						this.tipRecInsRng = ThesesAssistDrawer.My.Resources.TadStrings.ttt4RecInsRng;
					}

					this.ribbon.InvalidateControl("sbRecInsRng__btn");
					break;
				// The nine level buttons are invalidated because their labels depend on the flag
				// that changes here. Refreshing only the split button would leave them with old
				// texts.
				case "sbHeadingLvlN__btn":
					if(pressed)
					{
						// The flag is set before the invalidations below, so the level labels and
						// the split button texts read the new mode.
						this.bHeadingLvlNBatSelNum = true;
						this.lblHeadingLvlN = AddinStrings.sbTextHeadingNum;
						this.tipTitleHeadingLvlN = AddinStrings.sttTurnOffHeadingNumbers;
						this.tipHeadingLvlN = ThesesAssistDrawer.My.Resources.TadStrings.tttHeadingLvlNBatSelPara;
					}
					else
					{
						this.bHeadingLvlNBatSelNum = false;
						this.lblHeadingLvlN = AddinStrings.sbTextHeadingPara;
						this.tipTitleHeadingLvlN = AddinStrings.sttTurnOnHeadingNumbers;
						this.tipHeadingLvlN = ThesesAssistDrawer.My.Resources.TadStrings.tttHeadingLvlNBatSelNum;
					}

					this.ribbon.InvalidateControl("sbHeadingLvlN__btn");
					this.ribbon.InvalidateControl("rbHeadingNumLvl1");
					this.ribbon.InvalidateControl("rbHeadingNumLvl2");
					this.ribbon.InvalidateControl("rbHeadingNumLvl3");
					this.ribbon.InvalidateControl("rbHeadingNumLvl4");
					this.ribbon.InvalidateControl("rbHeadingNumLvl5");
					this.ribbon.InvalidateControl("rbHeadingNumLvl6");
					this.ribbon.InvalidateControl("rbHeadingNumLvl7");
					this.ribbon.InvalidateControl("rbHeadingNumLvl8");
					this.ribbon.InvalidateControl("rbHeadingNumLvl9");
					break;
				default:
					break;
			}
		}

		/// <summary>
		/// Pressed states are read from mf each time instead of cached here, so toggles match
		/// changes made outside the ribbon. Titles and images are rebuilt as a side effect. Unknown
		/// ids report not pressed.
		/// </summary>
		public bool ToggleButton_GetPressed(Office.IRibbonControl tb)
		{
			bool isPressed;

			switch (tb.Id)
			{
				case "sbNavSelect__btn":
					// Rebuilds the cached title and image as well, so a later GetImage or
					// GetScreentip matches the pressed state Word has just been given.
					isPressed = this.mf.NavSelectOn;
					this.tipTitleNavSel = isPressed? ThesesAssistDrawer.My.Resources.TadStrings.sttNavSelectOff : ThesesAssistDrawer.My.Resources.TadStrings.sttNavSelectOn;
					this.imgNavSel = isPressed ? Resource1.NavSelect : Resource1.NavSelectOff;

					return isPressed;

				case "sbLockAspect__btn":
					// Same pattern for aspect lock, with mf.LockAspectOn as the source of the
					// state.
					isPressed = this.mf.LockAspectOn;
					this.tipTitleLockAspect = isPressed ? ThesesAssistDrawer.My.Resources.TadStrings.sttLockAspectOff : ThesesAssistDrawer.My.Resources.TadStrings.sttLockAspectOn;
					this.imgLockAspect = isPressed ? Resource1.Fig_LockAspect : Resource1.Fig_UnlockAspect;

					return isPressed;

				// The pressed state is read back from mf.autoRngSwitching instead of being cached
				// here. The toggle then follows switching that was started or stopped outside the
				// ribbon, and the title verb is rebuilt to match.
				case "sbTblSwitch1__btn":
					isPressed = this.mf.autoRngSwitching;
					this.tipTitleTblSwitch1 = isPressed ? AddinStrings.txtTurnOff + GetLbl4TblSwitch() : AddinStrings.txtTurnOn + GetLbl4TblSwitch();

					this.ribbon.InvalidateControl("sbTblSwitch1__btn");

					return isPressed;

				case "sbRecInsRef__btn":
					// Only the title is rebuilt here. The supertip keeps the value the toggle
					// action last set.
					isPressed = this.mf.autoRefInserting;
					this.tipTitleRecInsRef = isPressed ? ThesesAssistDrawer.My.Resources.TadStrings.sttRecInsCROff : ThesesAssistDrawer.My.Resources.TadStrings.sttRecInsCROn;

					return isPressed;

				case "sbRecInsRng__btn":
					isPressed = this.mf.autoRngInserting;
					this.tipTitleRecInsRng = isPressed ? ThesesAssistDrawer.My.Resources.TadStrings.sttRecInsRngOff : ThesesAssistDrawer.My.Resources.TadStrings.sttRecInsRngOn;

					return isPressed;

				case "sbHeadingLvlN__btn":
					// The one toggle whose state lives in this class rather than mf, since only
					// the label and action callbacks here use it.
					isPressed = this.bHeadingLvlNBatSelNum;

					if(isPressed)
					{
						this.tipTitleHeadingLvlN = AddinStrings.sttTurnOffHeadingNumbers;
					}
					else
					{
						this.tipTitleHeadingLvlN = AddinStrings.sttTurnOnHeadingNumbers;
					}

					return isPressed;

				default:
					// Unknown toggle ids report not pressed.
					return false;
			}
		}

		#endregion

		#region IRibbonExtensibility

		/// <summary>
		/// The ribbon must be stored before InitAddin, because MainForm gets it in its constructor
		/// and later invalidates controls through it.
		/// </summary>
		public void Ribbon_Load(Office.IRibbonUI ribbon)
		{
			this.ribbon = ribbon;

			InitAddin();
			// The default texts are set only after mf exists, completing Ribbon_Load's setup
			// before OnStartupComplete disables the controls.
			InitVars();  //在InitAddin之后执行
		}

		/// <summary>
		/// The add-in's own cleanup runs before the form is disposed, while the form still exists.
		/// </summary>
		public void OnDisconnection(Extensibility.ext_DisconnectMode disconnectMode, ref System.Array custom)
		{
			mf.DisposeAddin();
			mf.Dispose();
		}

		/// <summary>
		/// Required by IDTExtensibility2, with nothing to do on add-in list changes.
		/// </summary>
		public void OnAddInsUpdate(ref System.Array custom)
		{
		}

		/// <summary>
		/// Word calls this after Ribbon_Load. Every control stays disabled until StartAddin turns
		/// enableCtrls on, whatever the ribbon showed while loading.
		/// </summary>
		public void OnStartupComplete(ref System.Array custom)
		{
			this.enableCtrls = false;
		}

		/// <summary>
		/// Nothing happens at shutdown here. Cleanup of mf is in OnDisconnection.
		/// </summary>
		public void OnBeginShutdown(ref System.Array custom)
		{
		}

		#endregion
	}
}
