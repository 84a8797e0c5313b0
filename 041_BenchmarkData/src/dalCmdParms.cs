/*
 * Stores command parameters as type, name and string-value triples so they can be gathered first
 * and bound later. dalCmdParmsList.NewParameter replays each entry onto a dalCommand in list
 * order, converting the text to its declared type only at that moment.
 */
using System;
using System.Collections.Generic;
using Benchmark.Core.Database;

namespace Benchmark.Data
{
    public class dalCmdParms
    {
        private parmTypes eParmType;
        private string parmName = string.Empty;
        private string parmValue = string.Empty;

        public dalCmdParms(parmTypes eParmType, string parmName, string parmValue)
        {
            this.eParmType = eParmType;
            this.parmName = parmName;
            this.parmValue = parmValue;
        }

        /// <summary>
        /// Conversion happens here: "12" binds as Int32 12, while "" or "abc" throws
        /// FormatException; BOOL accepts "True" or "false" but not "1"; any other type binds
        /// nothing.
        /// </summary>
        public void NewParameter(dalCommand cmd)
        {
            switch (eParmType)
            {
                case parmTypes.INTEGER32:
                    cmd.NewParameter.Int32Parameter(parmName, Convert.ToInt32(parmValue)); break;
                case parmTypes.STRING:
                    cmd.NewParameter.StringParameter(parmName, parmValue); break;
                case parmTypes.BOOL:
                    cmd.NewParameter.BoolParameter(parmName, Convert.ToBoolean(parmValue)); break;
                default:
                    break;
            }
        }
    }

    public class dalCmdParmsList : List<dalCmdParms>
    {
        /// <summary>
        /// Overload that lets callers add a triple without building a dalCmdParms themselves.
        /// </summary>
        public void Add(parmTypes eParmType, string parmName, string parmValue)
        {
            this.Add(new dalCmdParms(eParmType, parmName, parmValue));
        }

        public void NewParameter(dalCommand cmd)
        {
            foreach (dalCmdParms rc in this)
            {
                rc.NewParameter(cmd);
            }
        }
    }
}
