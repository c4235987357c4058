/*
 * Sets tab order for a whole form: it recursively records every nested control with its depth,
 * sorts by depth, then Y, then X, and numbers them in that order.
 */
using System;
using System.Linq;
using System.Windows.Forms;
using System.Collections.Generic;

namespace Mivorio.TabOrder
{
  internal class ControlInfo
  {
    public Control Control { get; set; }
    public int Level { get; set; }
  }

  public class TabOrder
  {
    private const int FIRST_CONTAINER = 0;
    
    List<ControlInfo> ControlsInfo = new List<ControlInfo>();
    
    public TabOrder(Form form)
    {
      MapControls(form, FIRST_CONTAINER);
      SetTabIndex(SortByDepth());
    }

    void MapControls(Control control, int level)
    {
      control.Controls.Cast<Control>().ToList().ForEach(
        x =>
        {
          if (x.Controls.Count > 0)
            MapControls(x, level + 1);
          ControlsInfo.Add(new ControlInfo
          {
            Control = x,
            Level = level
          });
        }
      );
    }

    List<ControlInfo> SortByDepth()
    {
      // Stable sort, so exact ties keep collection order, where children precede their parent.
      return ControlsInfo.OrderBy(x => x.Level).ThenBy(x => x.Control.Location.Y).ThenBy(x => x.Control.Location.X).ToList();
    }

    void SetTabIndex(List<ControlInfo> containers)
    {
      // Indexes run 0 to n-1 across all levels, not per container.
      containers.ForEach(x => { x.Control.TabIndex = containers.IndexOf(x); });
    }
  }
}
