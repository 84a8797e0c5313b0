/*
 * Carries one court type and case type pairing with an application text, holding both numeric IDs
 * and their description strings as plain settable properties with no logic of their own.
 */
using System;
using System.Runtime.Serialization;

namespace Benchmark.Core.Entities
{
    /// <summary>
    /// Description for CourtTypeApplication.
    /// </summary>
    [DataContract]
    [Serializable]
    public class CourtTypeApplication : BaseItem<CourtTypeApplication>
    {

        #region Application

   
        
        public string Application { get; set; }
        #endregion
     
        #region CourtTypeDescription
     
        public string CourtTypeDescription { get; set; }
        #endregion
     

        #region CaseTypeDescription


        
        public string CaseTypeDescription { get; set; }
        #endregion
  
        #region CourtTypeID
      
        
        /// <summary>
        /// CourtTypeID and CaseTypeID default to 0 until assigned, since nothing sets them at
        /// construction.
        /// </summary>
        public int CourtTypeID { get; set; }
        #endregion
        

        #region CaseTypeID

      
        public int CaseTypeID { get; set; }
        #endregion
    }
}
