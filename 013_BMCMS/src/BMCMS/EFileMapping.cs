/*
 * Translates a DRAVENORFilerRoleType into its numeric special-use code, giving 0 for any role
 * without a case in the switch.
 */
using System;

namespace BMCMS
{
    public class EFileMapping
    {
        #region "Public Methods"

        /// <summary>
        /// EFileMapping.SpecialUseCodeForFilerCode
        /// </summary>
        /// <param name="filerRoleTypeCode">The filer role type code.</param>
        /// <returns>Int32</returns>
        public static int SpecialUseCodeForFilerCode(DRAVENORFilerRoleType filerRoleTypeCode)
        {
            int iResult = 0;

            // The five attorney roles (FLBarAtty, ProHaceViceAtty, ProsecutingAtty,
            // InternalCounsel, AsstUSAtty) share code 4, and each other listed role has its own
            // distinct code. For example, Clerk gives 13, Judge gives 3 and StateAgency gives 5.
            switch (filerRoleTypeCode)
            {
                case DRAVENORFilerRoleType.FLBarAtty:
                case DRAVENORFilerRoleType.ProHaceViceAtty:
                case DRAVENORFilerRoleType.ProsecutingAtty:
                case DRAVENORFilerRoleType.InternalCounsel:
                case DRAVENORFilerRoleType.AsstUSAtty:
                    iResult = 4;
                    break;

                case DRAVENORFilerRoleType.ProSeAgent:
                    iResult = 17;
                    break;

                case DRAVENORFilerRoleType.Clerk:
                    iResult = 13;
                    break;

                case DRAVENORFilerRoleType.Judge:
                    iResult = 3;
                    break;

                case DRAVENORFilerRoleType.Arbitrator:
                    iResult = 18;
                    break;

                case DRAVENORFilerRoleType.System:
                    iResult = 15;
                    break;

                case DRAVENORFilerRoleType.Other:
                    iResult = 12;
                    break;

                case DRAVENORFilerRoleType.LawFirm:
                    iResult = 19;
                    break;

                case DRAVENORFilerRoleType.ProcessServer:
                    iResult = 20;
                    break;

                case DRAVENORFilerRoleType.CourtReporter:
                    iResult = 21;
                    break;

                case DRAVENORFilerRoleType.Mediator:
                    iResult = 22;
                    break;

                case DRAVENORFilerRoleType.MentalHealthPro:
                    iResult = 23;
                    break;

                case DRAVENORFilerRoleType.LawEnforcement:
                    iResult = 6;
                    break;

                case DRAVENORFilerRoleType.StateAgency:
                    iResult = 5;
                    break;
            }

            // No case assigns 0, so a result of 0 always means the role had no mapping.
            return iResult;
        }
        #endregion "Public Methods"
    }
}
