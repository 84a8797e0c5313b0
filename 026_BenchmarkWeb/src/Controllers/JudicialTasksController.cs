using System;
using System.Collections.Generic;
using System.Linq;
using System.Web.Mvc;
using Benchmark.Business;
using Benchmark.Core;
using BenchmarkWeb.Security;

namespace BenchmarkWeb.Controllers
{
    [GlobalAuthorize]
    [JudicialTasksAuthorize]
    public class JudicialTasksController : Controller
    {
		private JudicialTaskInfo _service;

		public JudicialTasksController(JudicialTaskInfo service)
		{
			_service = service;
		}
		
        public ActionResult Index()
        {
            return View();
        }

		/// <summary>
		/// Gets the provided judicial task item from the database.
		/// </summary>
		/// <param name="judicialTaskId"></param>
		/// <returns></returns>
		public PartialViewResult GetViewSection(int judicialTaskId)
		{
			return this.PartialView("JudicialTaskView", _service.GetJudicialTask(judicialTaskId));
		}

		/// <summary>
		/// Renders the partial view of the judicial task table.
		/// </summary>
		/// <returns></returns>
		public PartialViewResult GetTaskTable()
		{
			return this.PartialView("JudicialTaskTable", _service.GetAllJudicialTasksForParty());
		}
        /// <summary>
        /// Retrieves all judical tasks for the given party within the range.
        /// </summary>
        /// <param name="from"></param>
        /// <param name="to"></param>
        /// <returns></returns>
        public JsonResult GetTasksForPartyByDateRange(long from, long to)
        {
            var time = new DateTime(1970, 1, 1, 0, 0, 0, 0);
            
            return this.Json(this._service.GetAllJudicialTasksForPartyByDateRange(time.AddMilliseconds(from), time.AddMilliseconds(to)));
        }

        /// <summary>
        /// Return the view that builds the editor for selecting users to assign the task to.
        /// </summary>
        /// <returns></returns>
        public PartialViewResult GetAssignPartiesOptions()
        {
            var assignedToList = this._service.GetAssignParties();
            return this.PartialView("AssignParties", assignedToList);
        }

		/// <summary>
		/// Updates the judical task with the updated values provided.
		/// </summary>
		/// <param name="judicialTaskId"></param>
		/// <param name="title"></param>
		/// <param name="description"></param>
		/// <param name="assignedToPartyId"></param>
		/// <param name="completeDate"></param>
		/// <param name="dueDate"></param>
		/// <param name="startDate"></param>
		/// <returns></returns>
		public void UpdateJudicalTask(int judicialTaskId, string title, string description, int assignedToPartyId ,DateTime? completeDate = null, DateTime? dueDate = null, DateTime? startDate = null)
		{
			_service.UpdateJudicialTask(new JudicialTask
			{
				JudicialTaskID = judicialTaskId,
				Title = title,
				Description = description,
				DueDate = dueDate.GetValueOrDefault(),
				CompleteDate = completeDate.GetValueOrDefault(),
				StartDate = startDate.GetValueOrDefault(),
                AssignedToPartyID = assignedToPartyId
			});
		}

        /// <summary>
        /// Judge deletes a judicial task.
        /// </summary>
        /// <param name="judicialTaskId"></param>
        public void DeleteJudicialTask(int judicialTaskId)
		{
			_service.DeleteJudicialTask(new JudicialTask{JudicialTaskID = judicialTaskId});
        }


        /// <summary>
        /// Renders the partial view of the judicial tasks for the given date.
        /// </summary>
        /// <returns></returns>
        public PartialViewResult GetTasksForDateDate(DateTime date)
        {
            return this.PartialView("JudicialTasks", _service.GetAllJudicialTasksForPartyForDate(date));
        }

        public PartialViewResult GetTasksForDate(String date)
        {
            DateTime dateTime = DateTime.ParseExact(date.Substring(0, 24), "ddd MMM d yyyy HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture);
            return GetTasksForDateDate(dateTime);
        }

        public void InsertJudicalTask(string title, string description,int assignedToPartyId, DateTime? startDate = null, DateTime? completeDate = null, DateTime? dueDate = null, int? caseDocketID = 0)
        {
            var jtm = new JudicialTask()
            {
                Title = title,
                Description = description,
                DueDate = dueDate.GetValueOrDefault(),
				AssignedToPartyID = assignedToPartyId,
				StartDate = startDate.GetValueOrDefault(),
                CompleteDate = completeDate.GetValueOrDefault(), 
                CaseDocketID = caseDocketID.GetValueOrDefault(), 
            };
           _service.InsertJudicialTask(jtm);
        }

        public void SetCompleteState(int judicialTaskId, bool complete)
        {
			_service.SetCompleteState(new JudicialTask{JudicialTaskID = judicialTaskId, Complete = complete});
		}
    }

}
