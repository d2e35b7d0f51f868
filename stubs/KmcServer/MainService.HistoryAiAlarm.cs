// Stand-in for the server's AI alarm history search (SearchDwhAiAlarm, the viewer's history data search of the AI alarms):
// the rows of ai_alarms.csv as the other history searches give theirs (MainService.HistorySearch.cs), where the learning
// filter names the learnings by the display name the viewer's picker shows: a row is of a picked learning when its
// LearningResultId is the Id of a learning the user sees (ai_learning_results.csv, ai_learning_runs.csv) with that name.
using System.Linq;
using GalleVio;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;

namespace KmcServer
{
    public partial class MainService
    {
        public SearchResult<AiAlarm> SearchDwhAiAlarm(string loginKey, AiAlarmSearchCondition condition, int limit, int offset)
        {
            var picked = condition.LearningResultNameFilterEnabled
                ? AiLearnings(loginKey).Where(x => condition.SelectedLearningResultNameList?.Contains(x.Info.DisplayName) == true).Select(x => x.Info.Id).ToList()
                : null;
            // the request's own copy: the name filter is the one above, not the rows' LearningResultName
            condition.LearningResultNameFilterEnabled = false;
            return SearchHistory<AiAlarm>(loginKey, "ai_alarms.csv", "StartDate", condition, limit, offset, where: x => picked == null || picked.Contains(x.LearningResultId));
        }
    }
}
